' Keeps purchase order sheets as aggregate rows, one per product and work date, each fed by
' individual order rows that a relation table links to it. cls주문서 holds one aggregate row:
' write주문서레코드 numbers it and inserts or updates it, and the read methods fill its fields with
' product, customer, stock, buy approval and per-channel sums joined in. The loadSpread methods
' render many rows into FarPoint grids whose columns follow COL_LIST and strFieldArray.
' check신규개별주문 is polled to fold pending individual orders into aggregate rows inside one
' transaction, and checkUpdatedData is polled to walk the visible grid rows one per call, re-read
' each row and rewrite cells that differ. The module-level old주문서 and the fields old_nRow and
' old_backcolor carry state between those polling calls, while sqlText and buy일자식 shape literals
' and date expressions for the active database kind.
Imports FarPoint.Win.Spread
Imports System.Data.Odbc

Module 주문서
    ''' <summary>
    ''' Order sheet kind codes kept as one-character text. They are Shared fields, not constants, so
    ''' every comparison against them uses whatever value they hold when it runs.
    ''' </summary>
    Public Class cls주문서종류
        Public Shared 매입 As String = "1"
        Public Shared 매출 As String = "2"
    End Class
    ''' <summary>
    ''' Codes for where a purchase order row came from, stored in the 매입종류 column of both the
    ''' aggregate and the individual tables. Codes 1 to 3 mark individual sources, 4 a plain
    ''' aggregate row, and 5 to 7 aggregate variants that get97 the color of their individual source
    ''' in get색상.
    ''' </summary>
    Public Class cls주문서매입종류
        Public Shared 개별 As String = "1"
        Public Shared off_line As String = "2"
        Public Shared on_line As String = "3"
        ''' <summary>
        ''' The only kind check신규개별주문 merges quantities into and the kind it gives to every
        ''' aggregate row it inserts.
        ''' </summary>
        Public Shared 집계 As String = "4"
        Public Shared 집계_개별 As String = "5"
        Public Shared 집계_ON As String = "6"
        Public Shared 집계_OFF As String = "7"

        ''' <summary>
        ''' Builds the grid label as name=code after trimming the input, so " 3" gives "온라인=3" and
        ''' "4" gives "집계=4"; an empty or unknown code gives an empty string. The raw code stays in
        ''' the cell text after the equals sign.
        ''' </summary>
        Public Shared Function get종류(ByVal str매입종류 As String) As String
            Select Case Trim(str매입종류)
                Case 개별
                    Return "개별=" & 개별
                Case on_line
                    Return "온라인=" & on_line
                Case off_line
                    Return "매장=" & off_line
                Case 집계
                    Return "집계=" & 집계
                Case 집계_개별
                    Return "집계개별=" & 집계_개별
                Case 집계_ON
                    Return "집계온라=" & 집계_ON
                Case 집계_OFF
                    Return "집계매장=" & 집계_OFF
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' Picks the background of the 매입종류 cell. Each aggregate variant shares the color of its
        ''' source kind: 5 with 1, 7 with 2 and 6 with 3, while 4 has its own color. The input is
        ''' not trimmed here, so a padded code falls through to white; the loaders trim the value
        ''' before calling.
        ''' </summary>
        Public Shared Function get색상(ByVal str매입종류 As String) As Color
            Select Case str매입종류
                Case 개별, 집계_개별
                    Return myCOLOR.COLOR_개별

                Case off_line, 집계_OFF
                    Return myCOLOR.COLOR_OFFLINE

                Case on_line, 집계_ON
                    Return myCOLOR.COLOR_ONLINE

                Case 집계
                    Return myCOLOR.COLOR_집계

                Case Else
                    Return Color.White
            End Select
        End Function
    End Class
    ''' <summary>
    ''' One aggregate order row plus display-only values joined from the product master, customer
    ''' master and stock tables. Besides reading, writing and deleting that row, the class loads
    ''' whole grids and runs the two polling checks, and old_nRow, old_backcolor and the two spinner
    ''' counters persist between those calls on the same instance.
    ''' </summary>
    Public Class cls주문서
        ''' <summary>
        ''' Database ID of the row; set from the table after an insert or a successful read, and 0
        ''' when a read finds no row or fails.
        ''' </summary>
        Public RecordId As Integer
        Public 주문서번호 As String
        Public 주문서종류 As String
        Public 작업일자 As Date
        ''' <summary>
        ''' Sequence number within one 작업일자. Every update, delete and read in this class finds the
        ''' row by 작업일자 plus 작업번호, not by RecordId.
        ''' </summary>
        Public 작업번호 As Integer
        Public 등록일시 As Date
        Public 거래처코드 As String
        Public 거래처명 As String
        Public 상품코드 As String
        Public 상품제조사 As String
        Public 상품명 As String
        Public 상품규격 As String
        Public 상품소매출단가 As Double
        ''' <summary>
        ''' Joined from the stock table for the current-stock reference date and 재고구분 '4'; never
        ''' written back.
        ''' </summary>
        Public 상품현재고 As Double
        Public 단가 As Double
        Public 수량 As Double
        ''' <summary>
        ''' 온라인수량 through 매장수량 are sums over the linked individual orders computed by the 분수
        ''' subquery of the readers; write주문서레코드 never stores them.
        ''' </summary>
        Public 온라인수량 As Double
        Public 두시간배송수량 As Double
        Public 당일배송수량 As Double
        Public 매장수량 As Double
        ''' <summary>
        ''' 'Y' or 'N'. An insert turns an empty value into 'N', and check신규개별주문 only adds
        ''' quantities to aggregate rows still at 'N'.
        ''' </summary>
        Public 수량수정여부 As String
        Public 이전수량 As Double
        ''' <summary>
        ''' Text 'Y' or 'N'; the grids show it as a checkbox whose Formula is "True" or "False".
        ''' </summary>
        Public 부가세포함단가 As String
        Public 금액 As Double
        Public 부가세 As Double
        ''' <summary>
        ''' Not a stored column; both readers set it to 금액 + 부가세 after reading those two.
        ''' </summary>
        Public 합계금액 As Double
        Public 외상금액 As Double
        Public 현금금액 As Double
        Public 외상잔액 As Double
        Public 최종거래일 As Date
        ''' <summary>
        ''' 'Y' or 'N'. Together with 주문여부 it decides whether the order date and orderer are written
        ''' on update and read back in read주문서레코드2.
        ''' </summary>
        Public 주문처리 As String
        Public 주문여부 As String
        Public 주문일자 As Date
        Public 주문자 As String
        Public 취소여부 As String
        Public 취소일자 As Date
        Public 취소자 As String
        Public 비고 As String
        ''' <summary>
        ''' An insert always writes 'N' for this column; only an update writes the current value,
        ''' and the loaders filter on it.
        ''' </summary>
        Public 폐기여부 As String
        Public 폐기일자 As Date
        Public 폐기자 As String

        ''' <summary>
        ''' Read back by read주문서레코드 but never written by write주문서레코드, so it only changes through
        ''' other writers such as check신규개별주문.
        ''' </summary>
        Public 매입종류 As String

        ''' <summary>
        ''' Text from the buy table row matched by date and number. The non-MDB queries replace a
        ''' missing buy row with '0', and the grids treat only '1' as set.
        ''' </summary>
        Public approve_def As String
        Public cancel_def As String

        ''' <summary>
        ''' Lookup objects reused by checkUpdatedData to fetch names only when a row's customer or
        ''' product code has changed.
        ''' </summary>
        Public 거래처정보 As New cls거래처마스터("")
        Public 상품정보 As New cls상품마스터("")

        ''' <summary>
        ''' Column order of the aggregate grid. strFieldArray is indexed by these values and must
        ''' change with them.
        ''' </summary>
        Enum COL_LIST
            COL_처리결과
            COL_매입종류
            COL_등록시간
            COL_작업일자
            COL_작업번호
            COL_주문일자
            COL_주문자
            COL_approve_def
            COL_cancel_def
            COL_상품제조사
            COL_상품명
            COL_상품규격
            COL_상품소매출가격
            COL_상품현재고
            COL_수량
            COL_온라인수량
            COL_두시간배송수량
            COL_당일배송수량
            COL_매장수량
            COL_거래처
            COL_단가
            COL_부가세포함단가
            COL_공급가
            COL_부가세
            COL_합계금액
            COL_주문시간
            COL_주문처리
            COL_주문여부
            COL_취소여부
            COL_외상여부
            COL_현금여부
            COL_외상금액
            COL_현금금액
            COL_비고
            COL_외상잔액
            COL_최종거래일
            COL_취소일자
            COL_취소자
            COL_주문서번호
            COL_상품코드
            COL_ID '상품재고가 MDB에 있고, 임시테이블에 상품마스터,상품재고를 Join할때 임시테이블에 있는 ID를 Spread와 연결하기 위해 만듬.
            COL_수량수정여부
            COL_수정여부 '성능향상을 위해 추가
            COL_COUNT
        End Enum
        ''' <summary>
        ''' Column positions of the individual-order grid; str개별FieldArray lists the source columns
        ''' in this same order, and COL_개별_COUNT bounds the fill loop.
        ''' </summary>
        Public Const COL_개별_작업일자 As Integer = 0
        Public Const COL_개별_작업번호 As Integer = 1
        Public Const COL_개별_매입종류 As Integer = 2
        Public Const COL_개별_집계여부 As Integer = 3
        Public Const COL_개별_상품제조사 As Integer = 4
        Public Const COL_개별_상품명 As Integer = 5
        Public Const COL_개별_수량 As Integer = 6
        Public Const COL_개별_비고 As Integer = 7
        Public Const COL_개별_상품코드 As Integer = 8
        Public Const COL_개별_주문서번호 As Integer = 9
        Public Const COL_개별_COUNT As Integer = 10

        ''' <summary>
        ''' Column positions of the recent-supplier grid, matching str최근거래처FieldArray entry for
        ''' entry; COL_최근거래처_COUNT bounds the fill loop.
        ''' </summary>
        Public Const COL_최근거래처_거래일자 As Integer = 0
        Public Const COL_최근거래처_매입단가 As Integer = 1
        Public Const COL_최근거래처_거래처명 As Integer = 2
        Public Const COL_최근거래처_상호 As Integer = 3
        Public Const COL_최근거래처_긴급전화 As Integer = 4
        Public Const COL_최근거래처_담당자명 As Integer = 5
        Public Const COL_최근거래처_거래처코드 As Integer = 6
        Public Const COL_최근거래처_COUNT As Integer = 7

        ''' <summary>
        ''' Source column or alias for each COL_LIST position, so the 43 entries must stay in
        ''' COL_LIST order for COL_COUNT 43. An empty entry at COL_처리결과 and at the last position
        ''' means the column has no database field, and the COL_공급가 position reads the column 금액.
        ''' </summary>
        Public Shared strFieldArray() As String = {"", _
        "매입종류", _
        "등록시간", _
        "작업일자", _
        "작업번호", _
        "주문일자", _
        "주문자", _
        "approve_def", _
        "cancel_def", _
        "상품제조사", _
        "상품명", _
        "상품규격", _
        "상품소매출가격", _
        "상품현재고", _
        "수량", _
        "온라인수량", _
        "두시간배송수량", _
        "당일배송수량", _
        "매장수량", _
        "거래처", _
        "단가", _
        "부가세포함단가", _
        "금액", _
        "부가세", _
        "합계금액", _
        "주문시간", _
        "주문처리", _
        "주문여부", _
        "취소여부", _
        "외상여부", _
        "현금여부", _
        "외상금액", _
        "현금금액", _
        "비고", _
        "외상잔액", _
        "최종거래일", _
        "취소일자", _
        "취소자", _
        "주문서번호", _
        "상품코드", _
        "ID", _
        "수량수정여부", _
        ""}
        ''' <summary>
        ''' Source column per individual-grid position; "집계여부" is shown as a checkbox and "매입종류" as
        ''' a get종류 label by loadSpread개별매입주문서.
        ''' </summary>
        Public Shared str개별FieldArray() As String = {"작업일자", _
        "작업번호", _
        "매입종류", _
        "집계여부", _
        "상품제조사", _
        "상품명", _
        "수량", _
        "비고", _
        "상품코드", _
        "주문서번호"}
        ''' <summary>
        ''' Field names or aliases per recent-supplier column. loadSpread최근거래처 formats 매입단가 as a
        ''' price, and in customer-search mode fills only the customer fields.
        ''' </summary>
        Public Shared str최근거래처FieldArray() As String = {"거래일자", _
        "매입단가", _
        "거래처명", _
        "상호", _
        "긴급전화", _
        "담당자명", _
        "거래처코드"}

        Public old_backcolor As System.Drawing.Color '마지막으로 본 cell의 rowBackColor
        Public old_nRow As Integer = -1 '마지막으로 본 cell의 row

        ''' <summary>
        ''' Step counter for the arrow check신규개별주문 shows in status bar panel 3; it resets to 0 at 8,
        ''' so the arrow cycles every eight calls.
        ''' </summary>
        Private nCountCheck신규개별주문 As Integer = 0
        ''' <summary>
        ''' Same kind of step counter for the arrow checkUpdatedData shows in status panel 2, also
        ''' reset every eighth call.
        ''' </summary>
        Private nCount_checkUpdated As Integer = 0

        ''' <summary>
        ''' Builds a new order number of two letters and six digits. The first letter is the year
        ''' counted from 2007 (2007 gives A, the next year B), the second letter the month (month 1
        ''' gives A and month 12 gives L, since "@" is one code below "A"). The digits come from the
        ''' shared '주문서' serial. It returns False without touching the output when the serial cannot
        ''' be issued, and on an exception clears the output and rethrows.
        ''' </summary>
        Public Function get신규주문서번호(ByVal 작업일자 As Date, ByRef str주문서번호 As String) As Boolean
            Dim n번호 As Integer
            Dim str날짜문자 As String
            Dim str알파벳 As String

            get신규주문서번호 = False
            Try
                str날짜문자 = Common.g_작업환경.str날짜구분문자

                If cls일련번호발행대장.get일련번호("주문서", n번호) = False Then
                    GoTo LABEL_EXIT
                End If

                ' Worked case: month 3 gives Chr(3 + 64) = "C", and a year two after 2007 gives
                ' Chr(2 + 65) = "C", so the prefix is "CC".
                str알파벳 = Chr(작업일자.Year - 2007 + Asc("A")) & Chr(작업일자.Month + Asc("@"))

                ' Serials past 999999 are folded back once so they fit six digits: 1000005 becomes
                ' 6.
                If n번호 > (999999) Then
                    n번호 = n번호 - 999999
                End If
                ' Format pads with zeros, so serial 42 with prefix "CC" gives CC000042.
                str주문서번호 = str알파벳 & Format(n번호, "000000")
                get신규주문서번호 = True
            Catch ex As Exception
                str주문서번호 = ""
                Throw New Exception(ex.ToString)
            End Try
LABEL_EXIT:
        End Function
        ''' <summary>
        ''' Finds the next work number for a date as the largest 작업번호 stored in the aggregate table
        ''' for that date plus one. When the database is busy it shows a retry message and returns
        ''' False with the output left as passed; on a query error it sets the output to 0, shows
        ''' the error and returns False.
        ''' </summary>
        Public Function get신규작업번호(ByVal 작업일자 As Date, _
        ByRef n신규번호 As Integer) As Boolean
            Dim str날짜문자 As String
            Dim odbcCmd As OdbcCommand
            Dim OdbcDataReader As OdbcDataReader

            get신규작업번호 = True
            Try
                If DatabaseManager.g_canDoQuery("주문서") = False Then
                    MsgBox("잠시 후에 다시 시도하십시오.", MsgBoxStyle.Information)
                    Return False
                End If
                DatabaseManager.setodbcCmd(odbcCmd, OdbcDataReader)

                str날짜문자 = Common.g_작업환경.str날짜구분문자

                ' The date is wrapped in the configured date delimiter on both sides.
                ' ToShortDateString follows the current culture, so the literal matches stored
                ' dates only in the format that culture produces.
                odbcCmd.CommandText = "select max(작업번호) as max_no from " & DatabaseManager.TBLNAME_주문서_집계 & _
                    " where 작업일자=" & _
                    str날짜문자 & 작업일자.ToShortDateString & str날짜문자

                OdbcDataReader = odbcCmd.ExecuteReader

                ' MAX always returns one row, so the HasRows branch handles a date with no rows
                ' too, through checknull on a NULL max_no.
                If OdbcDataReader.HasRows Then
                    OdbcDataReader.Read()
                    n신규번호 = CInt(cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal("max_no")), "N"))
                Else
                    n신규번호 = 0
                End If

                ' Numbering therefore starts above whatever is stored: with 7 as the current
                ' maximum the new number is 8.
                n신규번호 = n신규번호 + 1

                OdbcDataReader.Close()
                odbcCmd.Dispose()

            Catch ex As Exception
                n신규번호 = 0
                get신규작업번호 = False
                MsgBox(ex.ToString, MsgBoxStyle.Critical)
            End Try
            ' Runs on both the success and the error path, so the command and reader are always
            ' reset before returning.
            DatabaseManager.resetodbcCmd(odbcCmd, OdbcDataReader)
        End Function

        ''' <summary>
        ''' Deletes the aggregate row keyed by this instance's 작업일자 and 작업번호 inside
        ''' DatabaseManager.g_odbcTrans. It refuses 작업번호 0, which get신규작업번호 never issues since it
        ''' always adds one. Related rows in the relation and individual tables are not touched
        ''' here. Errors are shown and give False.
        ''' </summary>
        Public Function delete주문서레코드() As Boolean
            Dim odbcCmd As OdbcCommand
            Dim OdbcDataReader As OdbcDataReader
            Dim str날짜문자 As String

            delete주문서레코드 = True
            Try
                If 작업번호 = 0 Then
                    MsgBox("작업번호=" & 작업번호 & "는 잘못된 값입니다.", MsgBoxStyle.Information)
                    Return False
                End If

                If DatabaseManager.g_canDoQuery("주문서") = False Then
                    MsgBox("잠시 후에 다시 시도하십시오.", MsgBoxStyle.Information)
                    Return False
                End If
                DatabaseManager.setodbcCmd(odbcCmd, OdbcDataReader)
                str날짜문자 = Common.g_작업환경.str날짜구분문자

                odbcCmd.CommandText = "delete from " & DatabaseManager.TBLNAME_주문서_집계 & _
                " where 작업일자=" & str날짜문자 & 작업일자.ToShortDateString & str날짜문자 & _
                " and 작업번호=" & 작업번호
                ' The command is bound to the shared transaction, so the delete is kept or undone
                ' together with whatever else that transaction holds.
                odbcCmd.Transaction = DatabaseManager.g_odbcTrans
                odbcCmd.ExecuteNonQuery()
                odbcCmd.Dispose()
            Catch ex As Exception
                delete주문서레코드 = False
                MsgBox(ex.ToString, MsgBoxStyle.Critical)
            End Try
            DatabaseManager.resetodbcCmd(odbcCmd, OdbcDataReader)
        End Function

        ''' <summary>
        ''' Writes this instance as an aggregate row: 기록방법 추가 inserts, 갱신 updates the row with the
        ''' same 작업일자 and 작업번호, and any other value shows a message and returns False. For 추가 it
        ''' first replaces 작업번호 and 주문서번호 with freshly issued values, ignoring whatever the caller
        ''' set, and after the insert reads the new ID into RecordId. Unlike most methods here,
        ''' errors are rethrown after the command is reset, so the caller has to catch them.
        ''' </summary>
        Public Function write주문서레코드(ByVal 기록방법 As String) As Boolean

            Dim strQuery As String
            Dim str주문여부내용 As String
            Dim str취소여부내용 As String
            Dim odbcCmd As OdbcCommand
            Dim odbcDataReader As OdbcDataReader
            Dim n신규번호 As Integer
            Dim str주문서번호 As String
            Dim str날짜문자 As String

            write주문서레코드 = True
            Try
                If DatabaseManager.g_canDoQuery("주문서") = False Then
                    MsgBox("잠시 후에 다시 시도하십시오.", MsgBoxStyle.Information)
                    Return False
                End If

                ' Both numbers are drawn before the insert text is built, because the insert
                ' embeds them; if either fails, nothing is written.
                If 기록방법 = DatabaseManager.cls기록종류.추가 Then
                    If get신규작업번호(작업일자, n신규번호) = False Then
                        Return False
                    End If
                    작업번호 = n신규번호

                    If get신규주문서번호(작업일자, str주문서번호) = False Then
                        Return False
                    End If
                    주문서번호 = str주문서번호
                End If

                DatabaseManager.setodbcCmd(odbcCmd, odbcDataReader)

                str날짜문자 = Common.g_작업환경.str날짜구분문자

                Select Case 기록방법
                    Case DatabaseManager.cls기록종류.추가
                        ' The column list and the value list below must grow in step. With 주문여부
                        ' 'Y' three columns are named and three values follow; otherwise only the
                        ' flag is named and the date and orderer columns are left out of the
                        ' insert.
                        If 주문여부 = "Y" Then
                            '주문여부 'Y'이면 null이 표시되서 조건확장
                            str주문여부내용 = ",주문여부,주문일자,주문자"
                        Else
                            str주문여부내용 = ",주문여부"
                        End If

                        If 취소여부 = "Y" Then
                            '취소여부 'Y'이면 null이 표시되서 조건확장
                            str취소여부내용 = ",취소여부,취소일자,취소자"
                        Else
                            str취소여부내용 = ",취소여부"
                        End If

                        ' An empty edit flag becomes 'N' so the new row can later take merged
                        ' quantities from check신규개별주문.
                        If 수량수정여부 = "" Then
                            수량수정여부 = "N"
                        End If

                        ' The column list ends with 폐기여부, which always gets 'N' in the values
                        ' below.
                        strQuery = "insert into " & DatabaseManager.TBLNAME_주문서_집계 & _
                            "(" & _
                            "주문서번호,주문서종류,작업일자,작업번호,등록일시,거래처코드" & _
                            ",상품코드,단가,수량,수량수정여부,부가세포함단가, 금액,부가세" & _
                            ",외상금액,현금금액,비고, 주문처리" & _
                            str주문여부내용 & str취소여부내용 & _
                            ",폐기여부" & _
                            ")"

                        ' Second pass over the same flags, now producing the values that match the
                        ' column names chosen above.
                        If 주문여부 = "Y" Then
                            str주문여부내용 = ",'" & sqlText(주문여부) & "'," & _
                                str날짜문자 & 주문일자.ToShortDateString & str날짜문자 & _
                                ",'" & sqlText(주문자) & "'"
                        Else
                            str주문여부내용 = ",'" & sqlText(주문여부) & "'"
                        End If

                        If 취소여부 = "Y" Then
                            str취소여부내용 = ",'" & sqlText(취소여부) & "'," & _
                                str날짜문자 & 취소일자.ToShortDateString & str날짜문자 & _
                                ",'" & sqlText(취소자) & "'"
                        Else
                            str취소여부내용 = ",'" & sqlText(취소여부) & "'"
                        End If
                        ' 등록일시 is the local time in the sortable "u" form with the trailing Z
                        ' removed, which gives yyyy-MM-dd HH:mm:ss between DATE_QT marks. Price,
                        ' quantity and amounts pass through their round_internal helpers before
                        ' being written.
                        strQuery = strQuery & " values (" & _
                            "'" & sqlText(주문서번호) & "','" & sqlText(주문서종류) & "'," & str날짜문자 & 작업일자.ToShortDateString & str날짜문자 & _
                            "," & _
                            작업번호 & _
                            "," & _
                            DatabaseManager.DATE_QT & DateTime.Now.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT & _
                            ",'" & sqlText(거래처코드) & "'" & _
                            ",'" & sqlText(상품코드) & "'," & _
                            cls작업환경.round_internal_단가(단가) & _
                            "," & _
                            cls작업환경.round_internal_수량(수량) & _
                            ",'" & sqlText(수량수정여부) & "','" & sqlText(부가세포함단가) & "'" & _
                            "," & cls작업환경.round_internal(금액) & _
                            "," & cls작업환경.round_internal(부가세) & _
                            "," & cls작업환경.round_internal(외상금액) & _
                            "," & cls작업환경.round_internal(현금금액) & _
                            ",'" & sqlText(비고) & "','" & sqlText(주문처리) & "'" & _
                            str주문여부내용 & str취소여부내용 & _
                            ", '" & "N" & "' )"

                    ' The update leaves 작업일자, 작업번호, 등록일시 and 매입종류 as stored; they are used only to
                    ' find the row or not written at all.
                    Case DatabaseManager.cls기록종류.갱신
                        strQuery = "update " & DatabaseManager.TBLNAME_주문서_집계 & _
                        " set 주문서번호='" & sqlText(주문서번호) & "'" & _
                        ", 주문서종류='" & sqlText(주문서종류) & "'" & _
                        ", 거래처코드='" & sqlText(거래처코드) & "'" & _
                        ", 상품코드='" & sqlText(상품코드) & "'" & _
                        ", 단가=" & cls작업환경.round_internal_단가(단가) & _
                        ", 수량=" & cls작업환경.round_internal_수량(수량) & _
                        ", 수량수정여부='" & sqlText(수량수정여부) & "'" & _
                        ", 부가세포함단가='" & sqlText(부가세포함단가) & "'" & _
                        ", 금액=" & cls작업환경.round_internal(금액) & _
                        ", 부가세=" & cls작업환경.round_internal(부가세) & _
                        ", 외상금액=" & cls작업환경.round_internal(외상금액) & _
                        ", 현금금액=" & cls작업환경.round_internal(현금금액) & _
                        ", 비고='" & sqlText(비고) & "'"
                        strQuery = strQuery & ", 주문처리='" & sqlText(주문처리) & "'"
                        strQuery = strQuery & ", 주문여부='" & sqlText(주문여부) & "'"
                        ' 주문일자 and 주문자 are written only when an order flag is 'Y' and the date is
                        ' not the Year 1 value the readers use for an empty date. Otherwise the
                        ' stored date and orderer are left untouched, so clearing the flags does
                        ' not clear them.
                        If (주문처리 = "Y" Or 주문여부 = "Y") And 주문일자.Year <> 1 Then
                            '주문여부 'Y'이면 null이 표시되서 조건확장.
                            strQuery = strQuery & ", 주문일자=" & str날짜문자 & 주문일자.ToString("u").Replace("Z", "") & str날짜문자 & _
                            ", 주문자='" & sqlText(주문자) & "'"
                        End If
                        strQuery = strQuery & ", 취소여부='" & sqlText(취소여부) & "'"
                        ' Same rule for the cancel date and canceller: written only with 취소여부 'Y'
                        ' and a real date, otherwise left as stored.
                        If 취소여부 = "Y" And 취소일자.Year <> 1 Then
                            strQuery = strQuery & ", 취소일자=" & str날짜문자 & 취소일자.ToString("u").Replace("Z", "") & str날짜문자 & _
                            ", 취소자='" & sqlText(취소자) & "'"
                        End If
                        strQuery = strQuery & ", 폐기여부='" & sqlText(폐기여부) & "'"
                        ' Same rule for the discard date and the person who discarded the row.
                        If 폐기여부 = "Y" And 폐기일자.Year <> 1 Then
                            strQuery = strQuery & ", 폐기일자=" & str날짜문자 & 폐기일자.ToString("u").Replace("Z", "") & str날짜문자 & _
                            ", 폐기자='" & sqlText(폐기자) & "'"
                        End If

                        strQuery = strQuery & _
                        " where 작업일자=" & str날짜문자 & 작업일자.ToShortDateString & str날짜문자 & _
                        " and 작업번호=" & 작업번호

                    Case Else
                        MsgBox("기록방법 값이 잘못되었습니다.", MsgBoxStyle.Exclamation)
                        Return False
                End Select
                ' One command text holds the whole insert or update, so the row is written in a
                ' single statement.
                odbcCmd.CommandText = strQuery
                odbcCmd.ExecuteNonQuery()

                ' The new ID is found again by date and number because the insert returns no key.
                ' RecordId becomes 0 if no row is found.
                If 기록방법 = DatabaseManager.cls기록종류.추가 Then  '신규레코드를 기록한 경우 ID값 읽어옴
                    odbcCmd.CommandText = "select id from " & DatabaseManager.TBLNAME_주문서_집계 & _
                    " where 작업일자=" & str날짜문자 & 작업일자.ToShortDateString & str날짜문자 & _
                    " and 작업번호=" & 작업번호
                    odbcDataReader = odbcCmd.ExecuteReader
                    If odbcDataReader.HasRows Then
                        odbcDataReader.Read()
                        RecordId = CInt(cls공통.checknull(odbcDataReader("id"), "N"))
                    Else
                        RecordId = 0
                    End If
                    odbcDataReader.Close()
                End If


            Catch ex As Exception
                ' The result is set to False before rethrowing, and the command is reset here
                ' because the rethrow skips the reset after the Try block.
                write주문서레코드 = False
                DatabaseManager.resetodbcCmd(odbcCmd, odbcDataReader)
                Throw New Exception(ex.ToString)
            End Try
            DatabaseManager.resetodbcCmd(odbcCmd, odbcDataReader)
        End Function

        ''' <summary>
        ''' Reads approve_def and cancel_def from the buy row whose buy_date is the work date as
        ''' yyyymmdd text and whose buy_no is the work number. When no row matches, both fields keep
        ''' their previous values while the function still returns True; a busy database or an error
        ''' gives False.
        ''' </summary>
        Public Function get승인취소FromBuy(ByVal 작업일자 As Date, ByVal 작업번호 As Integer) As Boolean
            Dim str작업일자 As String
            Dim odbcCmd As OdbcCommand
            Dim odbcDataReader As OdbcDataReader

            get승인취소FromBuy = True
            str작업일자 = Common.g_작업환경.str날짜구분문자
            Try
                If DatabaseManager.g_canDoQuery("주문서") = False Then
                    MsgBox("잠시 후에 다시 시도하십시오.", MsgBoxStyle.Information)
                    Return False
                End If

                DatabaseManager.setodbcCmd(odbcCmd, odbcDataReader)

                '날짜는 string으로 처리. 실제 날짜 스트링사용하면 db검색을 못함. 2000년 이전의 날자가 문자열로 들어있음.
                Dim str_template_작업일자 As String = Format(작업일자.Year, "0000") & Format(작업일자.Month, "00") & Format(작업일자.Day, "00")
                ' Year, month and day are zero-padded to eight digits, so month 3 day 5 gives the
                ' year followed by 0305, the same form buy일자식 produces inside the SQL.
                Dim 조건 As String

                조건 = "select buy.approve_def, buy.cancel_def from " & clsBuy.TBLNAME_buy & " buy" & _
                    " where buy.buy_date='" & str_template_작업일자 & "'" & _
                    " and buy.buy_no=" & 작업번호

                odbcCmd.CommandText = 조건

                odbcDataReader = odbcCmd.ExecuteReader
                ' Only the first matching buy row is used.
                If odbcDataReader.HasRows Then
                    odbcDataReader.Read()
                    approve_def = cls공통.checknull(odbcDataReader("approve_def"), "S")
                    cancel_def = cls공통.checknull(odbcDataReader("cancel_def"), "S")
                End If

                odbcDataReader.Close()
                odbcCmd.Dispose()
            Catch ex As Exception
                get승인취소FromBuy = False
                MsgBox(ex.ToString, MsgBoxStyle.Critical)
            End Try
            DatabaseManager.resetodbcCmd(odbcCmd, odbcDataReader)
        End Function
        ''' <summary>
        ''' Loads one aggregate row by date and number into this instance, with names from the
        ''' product and customer masters, the current stock, the buy flags and the channel sums.
        ''' When nothing matches it returns True with RecordId 0, so callers must check RecordId as
        ''' well as the result. On an error it shows a message, returns False and zeroes RecordId.
        ''' </summary>
        Public Function read주문서레코드(ByVal scrid As String, _
        ByVal 작업일자 As Date, _
        ByVal 작업번호 As Integer) As Boolean
            Dim str작업일자 As String
            Dim str날짜문자 As String
            Dim str조건 As String
            Dim odbcCmd As OdbcCommand
            Dim odbcDataReader As OdbcDataReader
            Dim Query As String
            Dim com_Query As String
            read주문서레코드 = True
            Try
                If DatabaseManager.g_canDoQuery("주문서") = False Then
                    MsgBox("잠시 후에 다시 시도하십시오.", MsgBoxStyle.Information)
                    Return False
                End If
                DatabaseManager.setodbcCmd(odbcCmd, odbcDataReader)

                str날짜문자 = Common.g_작업환경.str날짜구분문자

                ' The MDB path joins masters by fixed column names, so a separated product master
                ' cannot be served there and is rejected before any query runs.
                Select Case Common.g_작업환경.DB종류
                    Case "MDB"
                        If Common.g_작업환경.DB분리여부_상품마스터 Then
                            MsgBox("read주문서레코드(): MDB를 사용할 경우 상품마스터 DB를 분리하여 사용할 수 없습니다.", MsgBoxStyle.Critical)
                            read주문서레코드 = False
                            GoTo LABEL_EXIT
                        End If
                        com_Query = "select "
                        str조건 = "주문.작업일자=" & _
                            str날짜문자 & 작업일자.ToShortDateString & str날짜문자 & _
                            " and 주문.작업번호=" & 작업번호
                        ' Stock is joined only for the current-stock reference date and 재고구분 '4',
                        ' so only stock rows of that kind take part; a product without such a row
                        ' gives a NULL stock.
                        Query = com_Query & _
                        " 주문.*,상품.상품제조사,상품.상품명,상품.상품규격,상품.상품소매출가격" & _
                        " , 거래처.거래처명, 재고.상품현재고" & _
                        " from " & DatabaseManager.TBLNAME_주문서_집계 & " as 주문" & _
                        " left join " & cls상품마스터.TBLNAME_상품마스터 & " as 상품 on 주문.상품코드=상품.상품코드" & _
                        " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 on 주문.거래처코드=거래처.거래처코드" & _
                        " left join " & cls상품현재고.TBLNAME_상품현재고 & " 재고 on 주문.상품코드=재고.상품코드" & _
                        "   and 재고.재고기준일자=" & DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.현재고 & DatabaseManager.DATE_QT & _
                        "   and 재고.재고구분='" & "4" & "'"

                        If str조건 <> "" Then
                            Query = Query & " where " & str조건
                        End If
                    Case Else
                        com_Query = "select "
                        str조건 = " 주문.작업일자=" & _
                            str날짜문자 & 작업일자.ToShortDateString & str날짜문자 & _
                            " and 주문.작업번호=" & 작업번호
                        Query = com_Query & _
                        " 주문.*"
                        ' With a separated master the configured column names are selected under
                        ' the fixed aliases the reader expects. An unconfigured column becomes ''
                        ' or 0, so GetOrdinal below still finds every alias.
                        If Common.g_작업환경.DB분리여부_상품마스터 Then
                            With Common.g_작업환경.m_cls상품마스터_필드정보
                                If .상품제조사 <> "" Then
                                    Query = Query & ", 상품." & .상품제조사 & " as 상품제조사"
                                Else
                                    Query = Query & ", '' as 상품제조사"
                                End If
                                If .상품명 <> "" Then
                                    Query = Query & ", 상품." & .상품명 & " as 상품명"
                                Else
                                    Query = Query & ", '' as 상품명"
                                End If
                                If .상품규격 <> "" Then
                                    Query = Query & ", 상품." & .상품규격 & " as 상품규격"
                                Else
                                    Query = Query & ", '' as 상품규격"
                                End If
                                If .상품소매출가격 <> "" Then
                                    Query = Query & ", 상품." & .상품소매출가격 & " as 상품소매출가격"
                                Else
                                    Query = Query & ", 0 as 상품소매출가격"
                                End If
                            End With
                        Else
                            Query = Query & ",상품.상품제조사,상품.상품명,상품.상품규격,상품.상품소매출가격"
                        End If
                        If Common.g_작업환경.DB분리여부_거래처마스터 Then
                            With Common.g_작업환경.m_cls거래처마스터_필드정보
                                If .거래처명 <> "" Then
                                    Query = Query & ", 거래처." & .거래처명 & " as 거래처명"
                                Else
                                    Query = Query & ", '' as 거래처명"
                                End If
                            End With
                        Else
                            Query = Query & ", 거래처.거래처명"
                        End If
                        ' A missing buy row shows up as '0' for both flags instead of NULL.
                        Query = Query & ", 재고.상품현재고" & _
                        ", case when buy.approve_def  is null then '0' else buy.approve_def end as approve_def" & _
                        ", case when buy.cancel_def  is null then '0' else buy.cancel_def end as cancel_def"

                        ' Join keys follow the same rule: the configured code column when the
                        ' master is separated, the fixed 상품코드 or 거래처코드 otherwise.
                        Dim 상품마스터키 As String
                        Dim 거래처마스터키 As String
                        If Common.g_작업환경.DB분리여부_상품마스터 Then
                            상품마스터키 = "상품." & Common.g_작업환경.m_cls상품마스터_필드정보.상품코드
                        Else
                            상품마스터키 = "상품.상품코드"
                        End If
                        If Common.g_작업환경.DB분리여부_거래처마스터 Then
                            거래처마스터키 = "거래처." & Common.g_작업환경.m_cls거래처마스터_필드정보.거래처코드
                        Else
                            거래처마스터키 = "거래처.거래처코드"
                        End If
                        Query = Query & ", 분수.온라인수량, 분수.두시간배송수량, 분수.당일배송수량, 분수.매장수량"

                        ' buy.buy_date holds yyyymmdd text, so the order's work date is turned
                        ' into that text by buy일자식 before it is compared.
                        Query = Query & _
                        " from " & DatabaseManager.TBLNAME_주문서_집계 & " as 주문" & _
                        " left join " & cls상품마스터.TBLNAME_상품마스터 & " as 상품 on 주문.상품코드=" & _
                        상품마스터키 & "" & _
                        " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 on 주문.거래처코드=" & _
                        거래처마스터키 & "" & _
                        " left join " & cls상품현재고.TBLNAME_상품현재고 & " 재고 on 주문.상품코드=재고.상품코드" & _
                        "       and 재고.재고기준일자=" & DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.현재고 & DatabaseManager.DATE_QT & _
                        "       and 재고.재고구분='" & "4" & "'" & _
                        "" & _
                        " left join " & clsBuy.TBLNAME_buy & " as buy on " & _
                        " " & buy일자식() & "=buy.buy_date" & _
                        " and 주문.작업번호=buy.buy_no"

                        ' For every aggregate key, the subquery sums the quantities of the linked
                        ' individual rows: online rows go into 온라인수량, store rows into 매장수량, and
                        ' rows flagged for same-day or two-hour delivery into those sums, so one
                        ' row can count in two sums. Example: linked rows online 3 with same-day
                        ' 'Y' and store 2 give 온라인 3, 매장 2, 당일 3 and 두시간 0.
                        Query = Query & " LEFT JOIN"
                        Query = Query & " (SELECT 관계.작업일자,관계.작업번호,"
                        Query = Query & " SUM(CASE WHEN 개별.매입종류='" & cls주문서매입종류.on_line & "' THEN 개별.수량 ELSE 0 END) AS 온라인수량,"
                        Query = Query & " SUM(CASE WHEN 개별.매입종류='" & cls주문서매입종류.off_line & "' THEN 개별.수량 ELSE 0 END) AS 매장수량,"
                        Query = Query & " SUM(CASE WHEN 개별.당일배송여부='Y' THEN 개별.수량 ELSE 0 END) AS 당일배송수량,"
                        Query = Query & " SUM(CASE WHEN 개별.두시간배송여부='Y' THEN 개별.수량 ELSE 0 END) AS 두시간배송수량"
                        Query = Query & " FROM " & DatabaseManager.TBLNAME_주문서_관계 & " 관계"
                        Query = Query & " LEFT JOIN " & DatabaseManager.TBLNAME_주문서_개별 & " 개별 ON 관계.개별작업일자=개별.작업일자 AND 관계.개별작업번호=개별.작업번호"
                        Query = Query & " GROUP BY 관계.작업일자, 관계.작업번호) 분수"
                        Query = Query & " ON 주문.작업일자=분수.작업일자 AND 주문.작업번호=분수.작업번호"

                        If str조건 <> "" Then
                            Query = Query & " where " & str조건
                        End If

                End Select

                odbcCmd.CommandText = Query

                odbcDataReader = odbcCmd.ExecuteReader
                ' Only the first returned row is read; the date and number key selects one
                ' aggregate row.
                If odbcDataReader.HasRows Then
                    odbcDataReader.Read()
                    RecordId = CInt(cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("ID")), "N"))
                    주문서번호 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("주문서번호")), "S")
                    주문서종류 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("주문서종류")), "S")
                    str작업일자 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("작업일자")), "S")
                    ' An empty date text becomes 0001-01-01, the Year 1 value that write주문서레코드 and
                    ' checkUpdatedData treat as no date.
                    If str작업일자 = "" Then
                        str작업일자 = "0001-01-01"
                    End If
                    Me.작업일자 = Date.Parse(str작업일자)
                    Me.작업번호 = CInt(cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("작업번호")), "N"))
                    str작업일자 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("등록일시")), "S")
                    If str작업일자 = "" Then
                        str작업일자 = "0001-01-01"
                    End If
                    등록일시 = Date.Parse(str작업일자)
                    매입종류 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("매입종류")), "S")
                    거래처코드 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("거래처코드")), "S")
                    거래처명 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("거래처명")), "S")
                    상품코드 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("상품코드")), "S")
                    상품명 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("상품명")), "S")
                    상품제조사 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("상품제조사")), "S")
                    상품규격 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("상품규격")), "S")
                    상품현재고 = CDbl(cls공통.checknull(odbcDataReader.Item("상품현재고"), "D"))
                    상품소매출단가 = CDbl(cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("상품소매출가격")), "D"))
                    단가 = CDbl(cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("단가")), "D"))
                    수량 = CDbl(cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("수량")), "D"))
                    온라인수량 = CDbl(cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("온라인수량")), "D"))
                    두시간배송수량 = CDbl(cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("두시간배송수량")), "D"))
                    당일배송수량 = CDbl(cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("당일배송수량")), "D"))
                    매장수량 = CDbl(cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("매장수량")), "D"))
                    수량수정여부 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("수량수정여부")), "S")
                    부가세포함단가 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("부가세포함단가")), "S")
                    금액 = CDbl(cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("금액")), "D"))
                    부가세 = CDbl(cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("부가세")), "D"))
                    합계금액 = 금액 + 부가세
                    외상금액 = CDbl(cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("외상금액")), "D"))
                    현금금액 = CDbl(cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("현금금액")), "D"))
                    주문처리 = Trim(cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("주문처리")), "S"))   '주문도중에 빠진 경우 True된 상태.
                    주문여부 = Trim(cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("주문여부")), "S"))
                    주문자 = Trim(cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("주문자")), "S"))
                    ' The order date is trusted only when an orderer is stored; otherwise it is
                    ' set to the Year 1 value whatever the column holds.
                    If 주문자 <> "" Then
                        str작업일자 = Trim(cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("주문일자")), "S"))
                        If str작업일자 = "" Then
                            str작업일자 = "0001-01-01"
                        End If
                    Else
                        str작업일자 = "0001-01-01"
                    End If
                    주문일자 = Date.Parse(str작업일자)
                    취소여부 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("취소여부")), "S")
                    str작업일자 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("취소일자")), "S")
                    ' Cancel and discard dates are parsed only when their flags are 'Y'; with any
                    ' other flag the date becomes Year 1 and the person becomes empty.
                    If 취소여부 = "Y" Then
                        취소일자 = Date.Parse(str작업일자)
                        취소자 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("취소자")), "S")
                    Else
                        취소일자 = Date.Parse("0001-01-01")
                        취소자 = ""
                    End If
                    비고 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("비고")), "S")
                    폐기여부 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("폐기여부")), "S")
                    str작업일자 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("폐기일자")), "S")
                    If 폐기여부 = "Y" Then
                        폐기일자 = Date.Parse(str작업일자)
                        폐기자 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("폐기자")), "S")
                    Else
                        폐기일자 = Date.Parse("0001-01-01")
                        폐기자 = ""
                    End If

                    ' These come from the CASE columns of the non-MDB query, so they hold '0' when
                    ' no buy row matched.
                    approve_def = cls공통.checknull(odbcDataReader.Item("approve_def"), "S")
                    cancel_def = cls공통.checknull(odbcDataReader.Item("cancel_def"), "S")

                Else
                    RecordId = 0
                End If

                odbcDataReader.Close()

                odbcCmd.Dispose()
            Catch ex As Exception
                read주문서레코드 = False
                DatabaseManager.resetodbcCmd(odbcCmd, odbcDataReader)
                Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
                GoTo LABEL_EXIT
            End Try
LABEL_EXIT:
            DatabaseManager.resetodbcCmd(odbcCmd, odbcDataReader)
            ' Every failing path ends here with RecordId 0, so a caller testing RecordId sees no
            ' row.
            If read주문서레코드 = False Then
                RecordId = 0
            End If
            Exit Function
        End Function

        ''' <summary>
        ''' Lighter read of the same row on the caller's connection and transaction, used by
        ''' checkUpdatedData. It joins only the buy flags and the channel sums and sets 거래처명 and the
        ''' product text fields to empty, leaving name lookups to the caller. A busy connection
        ''' returns False without a message.
        ''' </summary>
        Public Function read주문서레코드2(ByRef g_odbcConn As OdbcConnection, _
        ByRef g_odbcTrans As OdbcTransaction, _
        ByVal scrid As String, _
        ByVal 작업일자 As Date, _
        ByVal 작업번호 As Integer) As Boolean
            Dim str작업일자 As String
            Dim str날짜문자 As String
            Dim str조건 As String
            Dim odbcCmd As OdbcCommand
            Dim odbcDataReader As OdbcDataReader
            Dim Query As String
            Dim com_Query As String
            read주문서레코드2 = True
            Try
                ' Unlike read주문서레코드, the busy check is made on the given connection and no retry
                ' message is shown, since this runs from polling.
                If DatabaseManager.g_canDoQuery(g_odbcConn, scrid) = False Then
                    Return False
                End If
                DatabaseManager.setodbcCmd(g_odbcConn, g_odbcTrans, odbcCmd, odbcDataReader)

                str날짜문자 = Common.g_작업환경.str날짜구분문자

                Select Case Common.g_작업환경.DB종류
                    Case "MDB"
                        If Common.g_작업환경.DB분리여부_상품마스터 Then
                            MsgBox("read주문서레코드(): MDB를 사용할 경우 상품마스터 DB를 분리하여 사용할 수 없습니다.", MsgBoxStyle.Critical)
                            odbcCmd.Dispose()
                            Return False
                        End If
                        com_Query = "select "
                        str조건 = "작업일자=" & _
                            str날짜문자 & 작업일자.ToShortDateString & str날짜문자 & _
                            " and 작업번호=" & 작업번호
                        ' The MDB query selects only the aggregate columns, without joins.
                        Query = com_Query & _
                        " 주문.*" & _
                        " from " & DatabaseManager.TBLNAME_주문서_집계 & " as 주문"

                        If str조건 <> "" Then
                            Query = Query & " where " & str조건
                        End If
                    Case Else
                        com_Query = "select "
                        str조건 = " 주문.작업일자=" & _
                            str날짜문자 & 작업일자.ToShortDateString & str날짜문자 & _
                            " and 주문.작업번호=" & 작업번호
                        Query = com_Query & _
                        " 주문.*" & _
                        ", case when buy.approve_def  is null then '0' else buy.approve_def end as approve_def" & _
                        ", case when buy.cancel_def  is null then '0' else buy.cancel_def end as cancel_def"
                        Query = Query & ", 분수.온라인수량, 분수.두시간배송수량, 분수.당일배송수량, 분수.매장수량"
                        Query = Query & _
                        " from " & DatabaseManager.TBLNAME_주문서_집계 & " as 주문" & _
                        " left join " & clsBuy.TBLNAME_buy & " as buy on " & _
                        " " & buy일자식() & "=buy.buy_date" & _
                        " and 주문.작업번호=buy.buy_no"

                        ' The 분수 sums, as read주문서레코드 joins them.
                        Query = Query & " LEFT JOIN"
                        Query = Query & " (SELECT 관계.작업일자,관계.작업번호,"
                        Query = Query & " SUM(CASE WHEN 개별.매입종류='" & cls주문서매입종류.on_line & "' THEN 개별.수량 ELSE 0 END) AS 온라인수량,"
                        Query = Query & " SUM(CASE WHEN 개별.매입종류='" & cls주문서매입종류.off_line & "' THEN 개별.수량 ELSE 0 END) AS 매장수량,"
                        Query = Query & " SUM(CASE WHEN 개별.당일배송여부='Y' THEN 개별.수량 ELSE 0 END) AS 당일배송수량,"
                        Query = Query & " SUM(CASE WHEN 개별.두시간배송여부='Y' THEN 개별.수량 ELSE 0 END) AS 두시간배송수량"
                        Query = Query & " FROM " & DatabaseManager.TBLNAME_주문서_관계 & " 관계"
                        Query = Query & " LEFT JOIN " & DatabaseManager.TBLNAME_주문서_개별 & " 개별 ON 관계.개별작업일자=개별.작업일자 AND 관계.개별작업번호=개별.작업번호"
                        Query = Query & " GROUP BY 관계.작업일자, 관계.작업번호) 분수"
                        Query = Query & " ON 주문.작업일자=분수.작업일자 AND 주문.작업번호=분수.작업번호"

                        If str조건 <> "" Then
                            Query = Query & " where " & str조건
                        End If

                End Select

                odbcCmd.CommandText = Query

                odbcDataReader = odbcCmd.ExecuteReader
                If odbcDataReader.HasRows Then
                    odbcDataReader.Read()
                    RecordId = CInt(cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("ID")), "N"))
                    주문서번호 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("주문서번호")), "S")
                    주문서종류 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("주문서종류")), "S")
                    str작업일자 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("작업일자")), "S")
                    If str작업일자 = "" Then
                        str작업일자 = "0001-01-01"
                    End If
                    Me.작업일자 = Date.Parse(str작업일자)
                    Me.작업번호 = CInt(cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("작업번호")), "N"))
                    str작업일자 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("등록일시")), "S")
                    If str작업일자 = "" Then
                        str작업일자 = "0001-01-01"
                    End If
                    등록일시 = Date.Parse(str작업일자)
                    거래처코드 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("거래처코드")), "S")
                    거래처명 = ""
                    상품코드 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("상품코드")), "S")
                    상품제조사 = ""
                    상품명 = ""
                    상품규격 = ""
                    단가 = CDbl(cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("단가")), "D"))
                    수량 = CDbl(cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("수량")), "D"))
                    온라인수량 = CDbl(cls공통.checknull(odbcDataReader.Item("온라인수량"), "D"))
                    두시간배송수량 = CDbl(cls공통.checknull(odbcDataReader.Item("두시간배송수량"), "D"))
                    당일배송수량 = CDbl(cls공통.checknull(odbcDataReader.Item("당일배송수량"), "D"))
                    매장수량 = CDbl(cls공통.checknull(odbcDataReader.Item("매장수량"), "D"))
                    수량수정여부 = cls공통.checknull(odbcDataReader.Item("수량수정여부"), "S")
                    부가세포함단가 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("부가세포함단가")), "S")
                    금액 = CDbl(cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("금액")), "D"))
                    부가세 = CDbl(cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("부가세")), "D"))
                    합계금액 = 금액 + 부가세
                    외상금액 = CDbl(cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("외상금액")), "D"))
                    현금금액 = CDbl(cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("현금금액")), "D"))
                    주문처리 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("주문처리")), "S")
                    주문여부 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("주문여부")), "S")
                    str작업일자 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("주문일자")), "S")
                    ' Here the order date depends on either order flag being 'Y', the same rule
                    ' write주문서레코드 uses on update, whereas read주문서레코드 depends on a stored orderer.
                    If 주문여부 = "Y" Or 주문처리 = "Y" Then
                        주문일자 = Date.Parse(str작업일자)
                        주문자 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("주문자")), "S")
                    Else
                        주문일자 = Date.Parse("0001-01-01")
                        주문자 = ""
                    End If

                    취소여부 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("취소여부")), "S")
                    str작업일자 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("취소일자")), "S")
                    If 취소여부 = "Y" Then
                        취소일자 = Date.Parse(str작업일자)
                        취소자 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("취소자")), "S")
                    Else
                        취소일자 = Date.Parse("0001-01-01")
                        취소자 = ""
                    End If

                    비고 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("비고")), "S")
                    폐기여부 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("폐기여부")), "S")
                    str작업일자 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("폐기일자")), "S")
                    If 폐기여부 = "Y" Then
                        폐기일자 = Date.Parse(str작업일자)
                        폐기자 = cls공통.checknull(odbcDataReader.GetValue(odbcDataReader.GetOrdinal("폐기자")), "S")
                    Else
                        폐기일자 = Date.Parse("0001-01-01")
                        폐기자 = ""
                    End If

                    approve_def = cls공통.checknull(odbcDataReader.Item("approve_def"), "S")
                    cancel_def = cls공통.checknull(odbcDataReader.Item("cancel_def"), "S")
                Else
                    RecordId = 0
                End If

                odbcDataReader.Close()

                odbcCmd.Dispose()
            Catch ex As Exception
                read주문서레코드2 = False
                DatabaseManager.resetodbcCmd(odbcCmd, odbcDataReader)
                Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
                GoTo LABEL_EXIT
            End Try
LABEL_EXIT:
            DatabaseManager.resetodbcCmd(odbcCmd, odbcDataReader)
            If read주문서레코드2 = False Then
                RecordId = 0
            End If
            Exit Function
        End Function

        ''' <summary>
        ''' Folds pending individual orders of this instance's 작업일자 into aggregate rows inside one
        ''' transaction. It takes up to 10 individual rows, or 100 with b모든자료, that are not ordered,
        ''' cancelled, aggregated or discarded. Each one is marked aggregated, then either adds its
        ''' quantity change to an open aggregate row for the same product or becomes a new aggregate
        ''' row, and is linked to that row in the relation table. Returns False when nothing was
        ''' pending, when the connection is busy or on error, and any False after the transaction
        ''' began rolls it back.
        ''' </summary>
        Public Function check신규개별주문(ByRef oleConn As OdbcConnection, ByRef odbcTrans As OdbcTransaction, _
            ByVal scrid As String, _
            ByRef sb As StatusBar, _
            Optional ByVal b모든자료 As Boolean = False _
            ) As Boolean

            Dim myOdbcDataAdapter As OdbcDataAdapter = New OdbcDataAdapter
            Dim myDataSet As DataSet
            Dim myDataRow_개별 As DataRow
            Dim myDataRow_집계 As DataRow
            Dim obtainTrans As Boolean
            Dim query As String
            Dim row As Integer
            Dim str검사시작시간 As String
            Dim n번호 As Integer
            Dim cmd As OdbcCommand
            Dim reader As OdbcDataReader
            Dim count_checkNew As Boolean

            Dim temp As String
            Dim str검색자료개수 As String

            myDataSet = New DataSet
            check신규개별주문 = True

            ' One date literal serves every query below, since individual rows, aggregate rows and
            ' relation rows are matched on the same work date.
            str검사시작시간 = Common.g_작업환경.str날짜구분문자 & 작업일자.ToShortDateString & DatabaseManager.DATE_QT
            count_checkNew = False
            obtainTrans = False
            Try
                If DatabaseManager.g_canDoQuery(oleConn, scrid) = False Then
                    Return False
                End If

                ' Each call advances the arrow in status panel 3 by one of eight steps; at 8 the
                ' counter resets so the next call shows the first arrow again.
                nCountCheck신규개별주문 = nCountCheck신규개별주문 + 1
                Select Case nCountCheck신규개별주문
                    Case 1
                        temp = "↗"
                    Case 8
                        temp = "→"
                        nCountCheck신규개별주문 = 0
                    Case 7
                        temp = "↘"
                    Case 6
                        temp = "↓"
                    Case 5
                        temp = "↙"
                    Case 4
                        temp = "←"
                    Case 3
                        temp = "↖"
                    Case 2
                        temp = "↑"
                End Select
                ' The panel is written only when it exists.
                If IsNothing(sb.Panels(3)) = False Then
                    sb.Panels(3).Text = temp
                End If

                ' The flag records that a transaction is open, so both the error path and the exit
                ' path know to roll back.
                DatabaseManager.beginTrans(oleConn, odbcTrans)
                obtainTrans = True

                DatabaseManager.setodbcCmd(oleConn, odbcTrans, cmd, reader)

                ' TOP caps how many individual rows one poll handles.
                str검색자료개수 = "TOP 10"

                If b모든자료 Then
                    str검색자료개수 = "TOP 100"
                End If
                ' MySQL takes the row limit as LIMIT at the end, as the other queries here do.
                Dim str제한 As String = ""
                ' MySQL takes no TOP, so the number is moved to a LIMIT tail: Mid("TOP 100", 5)
                ' gives "100", the tail becomes " LIMIT 100" and the head is emptied.
                If Common.g_작업환경.DB종류 = "MYSQL" Then
                    str제한 = " LIMIT " & Mid(str검색자료개수, 5)
                    str검색자료개수 = ""
                End If

                'ODBC에서는 SELECT에 "[]"를 사용하면 안됨.
                query = "SELECT " & str검색자료개수 & " * FROM " & DatabaseManager.TBLNAME_주문서_개별 & _
                " WHERE 작업일자=" & str검사시작시간 & _
                " AND 주문여부='N' AND 취소여부='N' AND 집계여부='N' AND 폐기여부='N'" & str제한
                cmd.CommandText = query
                myDataSet.Clear()
                myOdbcDataAdapter.SelectCommand = cmd
                myOdbcDataAdapter.Fill(myDataSet, "1")

                ' No pending rows is reported as False; the exit path then rolls back the
                ' still-empty transaction.
                If myDataSet.Tables("1").Rows.Count <= 0 Then
                    check신규개별주문 = False
                    GoTo LABEL_EXIT
                End If

                count_checkNew = False

                For row = 0 To myDataSet.Tables("1").Rows.Count - 1 '주문에 대한 개별 loop

                    myDataRow_개별 = myDataSet.Tables("1").Rows(row)

                    ' The individual row is flagged first, inside the transaction, so a rollback
                    ' clears the flag together with the aggregate changes and the row is picked up
                    ' again by the next poll.
                    query = "UPDATE " & DatabaseManager.TBLNAME_주문서_개별 & _
                        " SET 집계여부='Y'" & _
                        " WHERE ID=" & _
                        cls공통.checknull(myDataRow_개별("ID"), "N")
                    cmd.CommandText = query
                    cmd.ExecuteNonQuery()

                    ' An aggregate row takes merged quantities only while it is a plain 집계 row for
                    ' the same date and product with an unedited quantity and no order processing,
                    ' order, cancel or discard. Once any of those is set, later individual rows
                    ' start a new aggregate row instead. Only the first match is used.
                    query = "SELECT ID, 작업일자, 작업번호, 주문여부, 취소여부 FROM " & DatabaseManager.TBLNAME_주문서_집계 & _
                        " WHERE 작업일자=" & str검사시작시간 & _
                        " AND 상품코드='" & sqlText(cls공통.checknull(myDataRow_개별("상품코드"), "S")) & "'" & _
                        " AND 매입종류='" & cls주문서매입종류.집계 & "'" & _
                        " AND 수량수정여부='N'" & _
                        " AND 주문처리='N'" & _
                        " AND 주문여부='N'" & _
                        " AND 취소여부='N'" & _
                        " AND 폐기여부='N'"

                    cmd.CommandText = query
                    myOdbcDataAdapter.SelectCommand = cmd

                    If IsNothing(myDataSet.Tables("2")) = False Then
                        myDataSet.Tables("2").Clear()
                    End If
                    myOdbcDataAdapter.Fill(myDataSet, "2")

                    count_checkNew = False
                    ' count_checkNew records which branch ran: False after a merge, True when a
                    ' new aggregate row is needed.
                    If myDataSet.Tables("2").Rows.Count > 0 Then
                        myDataRow_집계 = myDataSet.Tables("2").Rows(0)

                        Dim 매입수량 As Double

                        ' n번호 now names the matched aggregate row, and the relation row below
                        ' links the individual row to it.
                        n번호 = CInt(cls공통.checknull(myDataRow_집계("작업번호"), "N"))
                        매입수량 = CDbl(cls공통.checknull(myDataRow_개별("수량"), "D")) - _
                        CDbl(cls공통.checknull(myDataRow_개별("이전수량"), "D"))

                        ' Only the change since the last aggregation is added: an individual row
                        ' with 수량 5 and 이전수량 2 adds 3 to the aggregate.
                        query = "UPDATE " & DatabaseManager.TBLNAME_주문서_집계 & " SET 수량=수량+" & _
                            매입수량 & _
                            " WHERE ID=" & cls공통.checknull(myDataRow_집계("ID"), "N")
                        cmd.CommandText = query
                        cmd.ExecuteNonQuery()

                        count_checkNew = False
                    Else
                        count_checkNew = True '새로운 집계할 것을 찾음...
                    End If

                    ' A new aggregate row takes the next 작업번호 for the date, found inside the same
                    ' transaction as the inserts before it.
                    If count_checkNew = True Then

                        'insert할 row개수 계산
                        query = "SELECT MAX(작업번호) AS MAX_NO FROM " & DatabaseManager.TBLNAME_주문서_집계 & " WHERE 작업일자=" & str검사시작시간

                        cmd.CommandText = query

                        myOdbcDataAdapter.SelectCommand = cmd

                        If IsNothing(myDataSet.Tables("3")) = False Then
                            myDataSet.Tables("3").Clear()
                        End If

                        myOdbcDataAdapter.Fill(myDataSet, "3")
                        ' n번호 is reset so it holds only the new number, not the number of an
                        ' aggregate matched earlier in the loop.
                        n번호 = 0
                        If myDataSet.Tables("3").Rows.Count > 0 Then
                            myDataRow_집계 = myDataSet.Tables("3").Rows(0)
                            n번호 = CInt(cls공통.checknull(myDataRow_집계("MAX_NO"), "N"))
                        End If
                        myDataSet.Tables("3").Clear()
                        ' With 12 as the largest stored number the new row gets 13.
                        n번호 += 1
                        ' The new row copies the individual row's order number, order kind and
                        ' full 수량, with 수량수정여부 and 부가세포함단가 'N' and the kind 집계, so later
                        ' individual rows of the same product can merge into it.
                        query = "INSERT INTO " & DatabaseManager.TBLNAME_주문서_집계 & _
                            "(주문서번호, 주문서종류, 작업일자, 작업번호, 등록일시, 상품코드, 수량, 수량수정여부, 부가세포함단가, 매입종류)" & _
                            "VALUES (" & _
                            "'" & sqlText(cls공통.checknull(myDataRow_개별("주문서번호"), "S")) & "'" & _
                            ",'" & sqlText(cls공통.checknull(myDataRow_개별("주문서종류"), "S")) & "'" & _
                            "," & str검사시작시간 & _
                            "," & _
                            n번호 & _
                            "," & _
                            DatabaseManager.DATE_QT & DateTime.Now.ToString("u").Replace("Z", "") & DatabaseManager.DATE_QT & _
                            ",'" & sqlText(cls공통.checknull(myDataRow_개별("상품코드"), "S")) & "'" & _
                            "," & cls공통.checknull(myDataRow_개별("수량"), "D") & _
                            ",'N'" & _
                            ",'N'" & _
                            ",'" & cls주문서매입종류.집계 & "'" & _
                            ")"

                        cmd.CommandText = query
                        cmd.ExecuteNonQuery()
                    End If

                    '집계의 관계 테이블에 레코드 추가
                    Dim 작업일자_개별 As String
                    Dim 작업번호_개별 As Integer

                    작업일자_개별 = str검사시작시간
                    작업번호_개별 = CInt(cls공통.checknull(myDataRow_개별("작업번호"), "N"))

                    ' The relation row is inserted only when this pair of aggregate and individual
                    ' keys is not yet linked, so the same pair is never linked twice.
                    query = "SELECT * FROM " & DatabaseManager.TBLNAME_주문서_관계 & _
                        " WHERE 작업일자=" & str검사시작시간 & _
                        " AND 작업번호=" & n번호 & _
                        " AND 개별작업일자=" & 작업일자_개별 & _
                        " AND 개별작업번호=" & 작업번호_개별

                    cmd.CommandText = query
                    myOdbcDataAdapter.SelectCommand = cmd
                    If IsNothing(myDataSet.Tables("3")) = False Then
                        myDataSet.Tables("3").Clear()
                    End If
                    myOdbcDataAdapter.Fill(myDataSet, "3")
                    ' Both links use the same work date for the aggregate and the individual side.
                    If myDataSet.Tables("3").Rows.Count <= 0 Then

                        query = "INSERT INTO " & DatabaseManager.TBLNAME_주문서_관계 & _
                        "(작업일자, 작업번호, 개별작업일자, 개별작업번호)" & _
                        "VALUES(" & str검사시작시간 & _
                        "," & n번호 & _
                        "," & 작업일자_개별 & _
                        "," & 작업번호_개별 & _
                        ")"

                        cmd.CommandText = query
                        cmd.ExecuteNonQuery()

                    End If
                Next

                ' The result of the commit becomes the return value; on False the exit path rolls
                ' the transaction back.
                check신규개별주문 = DatabaseManager.commitTrans(odbcTrans)

            Catch ex As Exception
                check신규개별주문 = False
                ' The error path rolls back and clears the flag, so the rollback at exit does not
                ' run a second time.
                If obtainTrans Then
                    DatabaseManager.rollbackTrans()
                End If
                obtainTrans = False
                DatabaseManager.resetodbcCmd(cmd, reader)
                Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
                GoTo LABEL_EXIT
            End Try
LABEL_EXIT:
            DatabaseManager.resetodbcCmd(cmd, reader)

            ' Reached after an empty result, a failed commit or a busy connection; a transaction
            ' is undone only if this call opened it.
            If obtainTrans And check신규개별주문 = False Then
                DatabaseManager.rollbackTrans(odbcTrans)
            End If

            Exit Function
        End Function
        ''' <summary>
        ''' Refreshes one grid row per call against the database. When bViewCursor is True, nRow
        ''' moves down one row after each check and snaps back to the top visible row once it passes
        ''' the viewport bottom or the sheet end, so repeated calls cycle through the visible rows;
        ''' the row being checked gets the scan color on its 수량 cell. The row's date and number
        ''' cells choose the record, read주문서레코드2 loads the database values into this instance, and
        ''' the module-level old주문서 takes the values the grid shows. Each cell that differs is
        ''' rewritten. A row with 작업번호 0 only gets its colors refreshed.
        ''' </summary>
        Public Function checkUpdatedData _
                (ByRef oleConn As OdbcConnection, ByRef odbcTrans As OdbcTransaction, _
                ByVal scrid As String, _
                ByRef spread주문서 As FpSpread, _
                ByRef nRow As Integer, _
                ByRef sb As StatusBar, _
                Optional ByVal bViewCursor As Boolean = True _
                ) As Boolean
            Dim temp As String
            Dim cret As Boolean
            Dim temp_sheet As SheetView

            Dim temp외상금액 As String
            Dim temp현금금액 As String

            checkUpdatedData = True
            Try

                ' The viewport checks run only while the sheet has rows.
                If spread주문서.ActiveSheet.RowCount > 0 Then

                    Dim nViewPort As Integer
                    nViewPort = spread주문서.GetActiveRowViewportIndex '현재 ViewPort index를 읽는다.
                    '새로운row가 끝행을 넘어섰을 때만 Top_row번호를 읽어서 설정..
                    If spread주문서.GetViewportBottomRow(nViewPort) < nRow Or spread주문서.ActiveSheet.RowCount <= nRow Then

                        '전row의 색깔을 바로 돌려놓는다.
                        If old_nRow <> -1 Then
                            If bViewCursor = True Then
                                spread주문서.ActiveSheet.Cells(old_nRow, COL_LIST.COL_수량).BackColor = old_backcolor
                            End If
                        End If
                        ' The caller's nRow is changed through ByRef, so the next call continues
                        ' from here.
                        nRow = spread주문서.GetViewportTopRow(nViewPort)
                        If bViewCursor = True Then
                            old_nRow = nRow
                        End If
                    End If

                End If

                ' Each call advances the arrow in status panel 2; at 8 the counter resets so the
                ' cycle starts over.
                nCount_checkUpdated = nCount_checkUpdated + 1
                Select Case nCount_checkUpdated
                    Case 1
                        temp = "↗"
                    Case 2
                        temp = "→"
                    Case 3
                        temp = "↘"
                    Case 4
                        temp = "↓"
                    Case 5
                        temp = "↙"
                    Case 6
                        temp = "←"
                    Case 7
                        temp = "↖"
                    Case 8
                        temp = "↑"
                        nCount_checkUpdated = 0
                End Select

                sb.Panels(2).Text = temp

                ' An empty sheet counts as success; there is nothing to compare.
                If spread주문서.ActiveSheet.RowCount <= 0 Then
                    checkUpdatedData = True
                    GoTo LABEL_EXIT
                End If

                ' The previous row's 수량 cell gets its saved color back, then the current cell's
                ' color is saved and replaced with the scan color, so only one row shows the scan
                ' color at a time.
                If bViewCursor = True Then
                    If old_nRow <> -1 And nRow <> old_nRow Then
                        spread주문서.ActiveSheet.Cells(old_nRow, COL_LIST.COL_수량).BackColor = old_backcolor
                    End If

                    ' The saved color is the one restored on the next call or when the position
                    ' jumps back to the top.
                    old_backcolor = spread주문서.ActiveSheet.Cells(nRow, COL_LIST.COL_수량).BackColor
                    spread주문서.ActiveSheet.Cells(nRow, COL_LIST.COL_수량).BackColor = myCOLOR.COLOR_검사행
                End If

                cret = False

                temp_sheet = spread주문서.ActiveSheet

                ' The key is read from the cell text; an empty date cell becomes Year 1.
                temp = Trim(cls공통.checknull(temp_sheet.Cells(nRow, COL_LIST.COL_작업일자).Text, "S"))
                If temp = "" Then
                    temp = "0001-01-01"
                End If

                old주문서.작업일자 = Date.Parse(temp)
                old주문서.작업번호 = CInt(cls공통.checknull(temp_sheet.Cells(nRow, COL_LIST.COL_작업번호).Text, "N"))

                ' A zero number means the grid row has no record behind it, so the database is not
                ' read.
                If old주문서.작업번호 <> 0 Then

                    ' This overwrites this instance's fields with the database row, so from here
                    ' on the instance holds the database values and old주문서 the grid values.
                    checkUpdatedData = read주문서레코드2(oleConn, odbcTrans, scrid, old주문서.작업일자, old주문서.작업번호)

                    If checkUpdatedData = False Then
                        GoTo LABEL_EXIT
                    End If

                    ' The customer cell is written as 거래처명=거래처코드 by the loaders and below, and the
                    ' value at split position 1 is compared with the stored code.
                    old주문서.거래처코드 = cls공통.getSplitValue(cls공통.checknull(temp_sheet.Cells(nRow, COL_LIST.COL_거래처).Text, "S"), 1)

                    If old주문서.거래처코드 <> 거래처코드 Then
                        cret = True
                        With 거래처정보
                            .거래처코드 = 거래처코드
                            ' The name is looked up only on a code change; if the lookup fails,
                            ' 거래처명 stays empty from read주문서레코드2 and the cell shows =code.
                            If .get레코드(oleConn, odbcTrans, 거래처코드) Then
                                거래처명 = .거래처명
                            End If
                        End With
                        temp_sheet.Cells(nRow, COL_LIST.COL_거래처).Text = 거래처명 & "=" & 거래처코드
                    End If

                    '해당 row에 대한 상품이 next row와 다르면
                    old주문서.상품코드 = cls공통.checknull(temp_sheet.Cells(nRow, COL_LIST.COL_상품코드).Text, "S")

                    ' A changed product code refreshes the code and the three product text cells
                    ' from the product master.
                    If old주문서.상품코드 <> 상품코드 Then
                        cret = True
                        With 상품정보
                            .상품코드 = 상품코드
                            If .get레코드(oleConn, odbcTrans, True) Then
                                상품제조사 = .상품제조사
                                상품명 = .상품명
                                상품규격 = .상품규격
                            End If
                        End With

                        temp_sheet.Cells(nRow, COL_LIST.COL_상품코드).Text = 상품코드
                        temp_sheet.Cells(nRow, COL_LIST.COL_상품제조사).Text = 상품제조사
                        temp_sheet.Cells(nRow, COL_LIST.COL_상품명).Text = 상품명
                        temp_sheet.Cells(nRow, COL_LIST.COL_상품규격).Text = 상품규격
                    End If

                    ' Each numeric cell is parsed from its formatted text and rewritten through
                    ' the matching format helper only when the parsed value differs from the
                    ' database value.
                    old주문서.단가 = CDbl(cls공통.checknull(temp_sheet.Cells(nRow, COL_LIST.COL_단가).Text, "D"))
                    If old주문서.단가 <> 단가 Then
                        cret = True
                        temp_sheet.Cells(nRow, COL_LIST.COL_단가).Text = cls작업환경.format_internal_price(단가)
                    End If

                    old주문서.수량 = CDbl(cls공통.checknull(temp_sheet.Cells(nRow, COL_LIST.COL_수량).Text, "D"))
                    If old주문서.수량 <> 수량 Then
                        cret = True
                        temp_sheet.Cells(nRow, COL_LIST.COL_수량).Text = cls작업환경.format_internal_qty(수량)
                    End If

                    old주문서.온라인수량 = CDbl(cls공통.checknull(temp_sheet.Cells(nRow, COL_LIST.COL_온라인수량).Text, "D"))
                    If old주문서.온라인수량 <> 온라인수량 Then
                        cret = True
                        temp_sheet.Cells(nRow, COL_LIST.COL_온라인수량).Text = cls작업환경.format_internal_qty(온라인수량)
                    End If

                    old주문서.두시간배송수량 = CDbl(cls공통.checknull(temp_sheet.Cells(nRow, COL_LIST.COL_두시간배송수량).Text, "D"))
                    If old주문서.두시간배송수량 <> 두시간배송수량 Then
                        cret = True
                        temp_sheet.Cells(nRow, COL_LIST.COL_두시간배송수량).Text = cls작업환경.format_internal_qty(두시간배송수량)
                    End If

                    old주문서.당일배송수량 = CDbl(cls공통.checknull(temp_sheet.Cells(nRow, COL_LIST.COL_당일배송수량).Text, "D"))
                    If old주문서.당일배송수량 <> 당일배송수량 Then
                        cret = True
                        temp_sheet.Cells(nRow, COL_LIST.COL_당일배송수량).Text = cls작업환경.format_internal_qty(당일배송수량)
                    End If

                    old주문서.매장수량 = CDbl(cls공통.checknull(temp_sheet.Cells(nRow, COL_LIST.COL_매장수량).Text, "D"))
                    If old주문서.매장수량 <> 매장수량 Then
                        cret = True
                        temp_sheet.Cells(nRow, COL_LIST.COL_매장수량).Text = cls작업환경.format_internal_qty(매장수량)
                    End If

                    old주문서.수량수정여부 = Trim(cls공통.checknull(temp_sheet.Cells(nRow, COL_LIST.COL_수량수정여부).Text, "S"))
                    If old주문서.수량수정여부 <> 수량수정여부 Then
                        cret = True
                        temp_sheet.Cells(nRow, COL_LIST.COL_수량수정여부).Text = 수량수정여부
                    End If

                    ' Checkbox cells read back as "True" or "False"; they are mapped to 'Y' or 'N'
                    ' to compare and written back through Formula, as the loaders write them.
                    temp = cls공통.checknull(temp_sheet.Cells(nRow, COL_LIST.COL_부가세포함단가).Text, "S")
                    If temp = "True" Then
                        old주문서.부가세포함단가 = "Y"
                    Else
                        old주문서.부가세포함단가 = "N"
                    End If

                    If old주문서.부가세포함단가 <> 부가세포함단가 Then
                        cret = True
                        temp = "False"
                        If 부가세포함단가 = "Y" Then
                            temp = "True"
                        End If
                        temp_sheet.Cells(nRow, COL_LIST.COL_부가세포함단가).Formula = temp
                    End If

                    old주문서.금액 = CDbl(cls공통.checknull(temp_sheet.Cells(nRow, COL_LIST.COL_공급가).Text, "D"))
                    If old주문서.금액 <> 금액 Then
                        cret = True
                        temp_sheet.Cells(nRow, COL_LIST.COL_공급가).Text = cls작업환경.format_internal(금액)
                    End If

                    old주문서.부가세 = CDbl(cls공통.checknull(temp_sheet.Cells(nRow, COL_LIST.COL_부가세).Text, "D"))
                    If old주문서.부가세 <> 부가세 Then
                        cret = True
                        temp_sheet.Cells(nRow, COL_LIST.COL_부가세).Text = cls작업환경.format_internal(부가세)
                    End If

                    old주문서.합계금액 = CDbl(cls공통.checknull(temp_sheet.Cells(nRow, COL_LIST.COL_합계금액).Text, "D"))
                    If old주문서.합계금액 <> 합계금액 Then
                        cret = True
                        temp_sheet.Cells(nRow, COL_LIST.COL_합계금액).Text = cls작업환경.format_internal(합계금액)
                    End If

                    old주문서.외상금액 = CDbl(cls공통.checknull(temp_sheet.Cells(nRow, COL_LIST.COL_외상금액).Text, "D"))
                    If old주문서.외상금액 <> 외상금액 Then
                        cret = True
                        temp_sheet.Cells(nRow, COL_LIST.COL_외상금액).Text = cls작업환경.format_internal(외상금액)
                    End If

                    old주문서.현금금액 = CDbl(cls공통.checknull(temp_sheet.Cells(nRow, COL_LIST.COL_현금금액).Text, "D"))
                    If old주문서.현금금액 <> 현금금액 Then
                        cret = True
                        temp_sheet.Cells(nRow, COL_LIST.COL_현금금액).Text = cls작업환경.format_internal(현금금액)
                    End If

                    ' The 외상 and 현금 checkboxes are not stored; on every pass they are set to True
                    ' when the matching amount is non-zero.
                    temp외상금액 = "False"
                    temp현금금액 = "False"

                    If 외상금액 <> 0 Then
                        temp외상금액 = "True"
                    End If

                    If 현금금액 <> 0 Then
                        temp현금금액 = "True"
                    End If

                    temp_sheet.Cells(nRow, COL_LIST.COL_외상여부).Formula = temp외상금액
                    temp_sheet.Cells(nRow, COL_LIST.COL_현금여부).Formula = temp현금금액

                    ' The order processing, order and cancel checkboxes follow the same True/False
                    ' to Y/N mapping.
                    temp = cls공통.checknull(temp_sheet.Cells(nRow, COL_LIST.COL_주문처리).Text, "S")
                    If temp = "True" Then
                        old주문서.주문처리 = "Y"
                    Else
                        old주문서.주문처리 = "N"
                    End If

                    If old주문서.주문처리 <> 주문처리 Then
                        cret = True
                        temp = "False"
                        If 주문처리 = "Y" Then
                            temp = "True"
                        End If
                        temp_sheet.Cells(nRow, COL_LIST.COL_주문처리).Formula = temp
                    End If

                    temp = cls공통.checknull(temp_sheet.Cells(nRow, COL_LIST.COL_주문여부).Text, "S")
                    If temp = "True" Then
                        old주문서.주문여부 = "Y"
                    Else
                        old주문서.주문여부 = "N"
                    End If
                    If old주문서.주문여부 <> 주문여부 Then
                        cret = True
                        temp = "False"
                        If 주문여부 = "Y" Then
                            temp = "True"
                        End If
                        temp_sheet.Cells(nRow, COL_LIST.COL_주문여부).Formula = temp
                    End If

                    old주문서.주문자 = Trim(cls공통.checknull(temp_sheet.Cells(nRow, COL_LIST.COL_주문자).Text, "S"))
                    If old주문서.주문자 <> 주문자 Then
                        cret = True
                        temp_sheet.Cells(nRow, COL_LIST.COL_주문자).Text = 주문자
                    End If

                    ' The order date cell is read only when the grid shows an orderer, mirroring
                    ' read주문서레코드; otherwise the Year 1 value is compared.
                    If old주문서.주문자 <> "" Then
                        temp = Trim(cls공통.checknull(temp_sheet.Cells(nRow, COL_LIST.COL_주문일자).Text, "S"))
                    Else
                        temp = "0001-01-01"
                    End If
                    old주문서.주문일자 = Date.Parse(temp)
                    ' A Year 1 database date is shown as an empty cell, so an empty cell with no
                    ' orderer compares equal to it.
                    If Date.Compare(old주문서.주문일자, 주문일자) <> 0 Then
                        cret = True
                        If 주문일자.Year <> 1 Then
                            temp = 주문일자.ToShortDateString
                        Else
                            temp = ""
                        End If
                        temp_sheet.Cells(nRow, COL_LIST.COL_주문일자).Text = temp
                    End If

                    temp = cls공통.checknull(temp_sheet.Cells(nRow, COL_LIST.COL_취소여부).Text, "S")
                    If temp = "True" Then
                        old주문서.취소여부 = "Y"
                    Else
                        old주문서.취소여부 = "N"
                    End If
                    If old주문서.취소여부 <> 취소여부 Then
                        cret = True
                        temp = "False"
                        If 취소여부 = "Y" Then
                            temp = "True"
                        End If
                        temp_sheet.Cells(nRow, COL_LIST.COL_취소여부).Formula = temp
                    End If

                    old주문서.취소자 = Trim(cls공통.checknull(temp_sheet.Cells(nRow, COL_LIST.COL_취소자).Text, "S"))
                    If old주문서.취소자 <> 취소자 Then
                        cret = True
                        temp_sheet.Cells(nRow, COL_LIST.COL_취소자).Text = 취소자
                    End If

                    If old주문서.취소자 <> "" Then
                        temp = Trim(cls공통.checknull(temp_sheet.Cells(nRow, COL_LIST.COL_취소일자).Text, "S"))
                    Else
                        temp = "0001-01-01"
                    End If
                    old주문서.취소일자 = Date.Parse(temp)
                    If Date.Compare(old주문서.취소일자, 취소일자) <> 0 Then
                        cret = True
                        If 취소일자.Year <> 1 Then
                            temp = 취소일자.ToShortDateString
                        Else
                            temp = ""
                        End If
                        temp_sheet.Cells(nRow, COL_LIST.COL_취소일자).Text = temp
                    End If

                    old주문서.비고 = cls공통.checknull(temp_sheet.Cells(nRow, COL_LIST.COL_비고).Text, "S")
                    If old주문서.비고 <> 비고 Then
                        cret = True
                        temp_sheet.Cells(nRow, COL_LIST.COL_비고).Text = 비고
                    End If
                End If

                ' An edited quantity overrides the scan color, and old_backcolor is set too, so
                ' restoring the cell on the next call keeps the edited-quantity color.
                If 수량수정여부 = "Y" Then
                    spread주문서.ActiveSheet.Cells(nRow, COL_LIST.COL_수량).BackColor = myCOLOR.COLOR_수정수량
                    old_backcolor = myCOLOR.COLOR_수정수량
                End If

                '색깔 설정
                If 주문처리 = "Y" Then
                    ' Processed, ordered and cancelled states add colors but never remove them, so
                    ' a flag cleared in the database keeps its old color until the grid is
                    ' reloaded.
                    spread주문서.ActiveSheet.Cells(nRow, COL_LIST.COL_주문처리).BackColor = myCOLOR.COLOR_주문처리
                    spread주문서.ActiveSheet.Cells(nRow, COL_LIST.COL_상품명).BackColor = myCOLOR.COLOR_주문처리
                End If
                If 주문여부 = "Y" Then
                    spread주문서.ActiveSheet.Cells(nRow, COL_LIST.COL_주문여부).BackColor = myCOLOR.COLOR_주문확인
                    spread주문서.ActiveSheet.Cells(nRow, COL_LIST.COL_상품명).BackColor = myCOLOR.COLOR_주문확인
                End If
                If 취소여부 = "Y" Then
                    spread주문서.ActiveSheet.Rows(nRow).ForeColor = myCOLOR.COLOR_취소
                End If

                '상품현재고
                spread주문서.ActiveSheet.Cells(nRow, COL_LIST.COL_상품현재고).BackColor = myCOLOR.COLOR_상품현재고

                ' The position advances only in cursor mode; otherwise the caller moves nRow.
                If bViewCursor = True Then
                    old_nRow = nRow
                    nRow = nRow + 1
                End If

            Catch ex As Exception
                checkUpdatedData = False
                Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
                GoTo LABEL_EXIT
            End Try
LABEL_EXIT:

        End Function

        ''' <summary>
        ''' Clears the grid and fills it either with recent purchase lines for a product or with
        ''' customers matching a search text. With no search text it lists the 10 latest purchase
        ''' ledger lines for 상품코드 (자료종류 '0', 전표종류 매입, not discarded), newest date first and then
        ''' lower price first, with the supplier's name and contact joined in. With search text that
        ''' step is skipped and up to nMaxFetch customers whose code, name or 상호 contain the text
        ''' are listed. Returns False only on a busy database or an error.
        ''' </summary>
        Public Function loadSpread최근거래처(ByVal scrid As String, ByRef spread최근거래처 As FpSpread, _
                                    ByVal str상품코드 As String, Optional ByVal str거래처 As String = "") As Boolean
            Const nMaxFetch As Integer = 100
            Dim odbcCmd As OdbcCommand
            Dim OdbcDataReader As OdbcDataReader
            Dim query As String
            Dim i As Integer
            Dim nRow As Integer
            Dim str거래처명 As String
            Dim str필드명 As String
            Dim str값 As String
            Dim str컬럼 As String
            Dim str거래처_조건 As String
            Dim b거래내역 As Boolean

            Dim str_top As String
            Dim str_limit As String

            loadSpread최근거래처 = True

            b거래내역 = False

            Try
                str_top = ""
                str_limit = ""

                ' The grid is emptied before the busy check, so a busy database leaves it empty.
                spread최근거래처.ActiveSheet.RowCount = 0

                If DatabaseManager.g_canDoQuery(scrid) = False Then
                    MsgBox("잠시 후에 다시 시도하십시오.", MsgBoxStyle.Information)
                    Return False
                End If
                DatabaseManager.setodbcCmd(odbcCmd, OdbcDataReader)

                ' The history query runs only without a customer text; with one, b거래내역 stays False
                ' and the customer search below runs.
                If Trim(str거래처) = "" Then

                    If Common.g_작업환경.DB분리여부_거래처마스터 Then
                        With Common.g_작업환경.m_cls거래처마스터_필드정보
                            If .거래처명 <> "" Then
                                str거래처명 = ", 거래처." & .거래처명 & " as 거래처명"
                            Else
                                str거래처명 = ", '' as 거래처명"
                            End If
                            If .상호 <> "" Then
                                str거래처명 = str거래처명 & ", 거래처." & .상호 & " as 상호"
                            Else
                                str거래처명 = str거래처명 & ", '' as 상호"
                            End If
                            If .긴급전화 <> "" Then
                                str거래처명 = str거래처명 & ", 거래처." & .긴급전화 & " as 긴급전화"
                            Else
                                str거래처명 = str거래처명 & ", '' as 긴급전화"
                            End If
                            If .담당자명 <> "" Then
                                str거래처명 = str거래처명 & ", 거래처." & .담당자명 & " as 담당자명"
                            Else
                                str거래처명 = str거래처명 & ", '' as 담당자명"
                            End If
                            ' str컬럼 is the customer key column used in the join below: the
                            ' configured column for a separated master, 거래처코드 otherwise.
                            str컬럼 = .거래처코드
                        End With
                    Else
                        str거래처명 = ", 거래처.거래처명, 거래처.상호, 거래처.긴급전화, 거래처.담당자명"
                        str컬럼 = "거래처코드"
                    End If

                    ' The row limit is a LIMIT tail for MySQL and a TOP head for the other kinds;
                    ' only one of the two strings is non-empty.
                    If Common.g_작업환경.DB종류 = "MYSQL" Then
                        str_limit = " LIMIT 10"
                    Else
                        str_top = " TOP 10 "
                    End If
                    ' Ordering by date descending and then by price puts the cheapest line of the
                    ' latest date on top.
                    query = "select " & str_top & " 입출.거래일자, 입출.거래처코드, 입출.상품코드, 입출.단가 as 매입단가" & _
                    str거래처명 & _
                    " from " & cls매입매출장.TBLNAME_매입매출장 & " as 입출" & _
                    " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 on 입출.거래처코드=거래처." & str컬럼 & _
                    " where " & _
                    "     입출.상품코드='" & sqlText(str상품코드) & "'" & _
                    " and 입출.자료종류='" & "0" & "'" & _
                    " and 입출.전표종류='" & cls전표종류.매입 & "'" & _
                    " and 입출.폐기여부='N'" & _
                    " order by 입출.거래일자 desc, 입출.단가 "

                    query = query & str_limit

                    odbcCmd.CommandText = query
                    OdbcDataReader = odbcCmd.ExecuteReader
                    If OdbcDataReader.HasRows Then
                        nRow = 0
                        While OdbcDataReader.Read()
                            spread최근거래처.ActiveSheet.AddRows(nRow, 1)
                            ' The columns follow str최근거래처FieldArray; 매입단가 is formatted as a price
                            ' and the other fields are copied as text.
                            For i = 0 To COL_최근거래처_COUNT - 1
                                str값 = ""
                                str필드명 = str최근거래처FieldArray(i)
                                If str필드명 = "매입단가" Then
                                    str값 = cls작업환경.format_internal_price(CDbl(cls공통.checknull(OdbcDataReader.Item(str최근거래처FieldArray(i)), "D")))
                                ElseIf str최근거래처FieldArray(i) <> "" Then
                                    str값 = cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal(str최근거래처FieldArray(i))), "S")
                                End If
                                spread최근거래처.ActiveSheet.Cells(nRow, i).Text = str값
                            Next i
                            nRow = nRow + 1
                        End While
                        b거래내역 = True
                    End If
                    OdbcDataReader.Close()
                End If

                ' Falls back to a customer search only when no history rows were loaded.
                If b거래내역 = False Then
                    '상품을 팔아준 거래처가 없으면 해당 거래처정보를 읽어온다.
                    If Trim(str거래처) <> "" Then
                        ' Builds the select list for the customer master; the plain-master case
                        ' below names the same five columns directly.
                        If Common.g_작업환경.DB분리여부_거래처마스터 Then
                            Dim str_temp As String
                            str_temp = ""

                            With Common.g_작업환경.m_cls거래처마스터_필드정보
                                ' Each configured customer field is selected under its fixed alias
                                ' and a missing one as an empty literal, so every alias exists for
                                ' the reader. The comma guard adds no comma before the first item.
                                If str_temp <> "" Then
                                    str_temp = str_temp & ","
                                End If
                                If .거래처코드 <> "" Then
                                    str_temp = str_temp & " " & .거래처코드 & " as 거래처코드"
                                Else
                                    str_temp = str_temp & " '' as 거래처코드"
                                End If
                                If str_temp <> "" Then
                                    str_temp = str_temp & ","
                                End If
                                If .거래처명 <> "" Then
                                    str_temp = str_temp & " " & .거래처명 & " as 거래처명"
                                Else
                                    str_temp = str_temp & " '' as 거래처명"
                                End If
                                If str_temp <> "" Then
                                    str_temp = str_temp & ","
                                End If
                                If .상호 <> "" Then
                                    str_temp = str_temp & " " & .상호 & " as 상호"
                                Else
                                    str_temp = str_temp & " '' as 상호"
                                End If
                                If str_temp <> "" Then
                                    str_temp = str_temp & ","
                                End If
                                If .긴급전화 <> "" Then
                                    str_temp = str_temp & " " & .긴급전화 & " as 긴급전화"
                                Else
                                    str_temp = str_temp & " '' as 긴급전화"
                                End If
                                If str_temp <> "" Then
                                    str_temp = str_temp & ","
                                End If
                                If .담당자명 <> "" Then
                                    str_temp = str_temp & " " & .담당자명 & " as 담당자명"
                                Else
                                    str_temp = str_temp & " '' as 담당자명"
                                End If
                            End With
                            str거래처_조건 = str_temp
                        Else
                            str거래처_조건 = "거래처코드, 거래처명, 상호, 긴급전화, 담당자명"
                        End If
                        ' The select list always has the five items, so the search runs whenever a
                        ' customer text was given.
                        If str거래처_조건 <> "" Then

                            str_top = ""
                            str_limit = ""

                            Dim str거래처_검색조건 As String
                            ' Example: with nMaxFetch 100 and MySQL the query ends in " LIMIT 100
                            ' "; other kinds get " TOP 100 " after select.
                            If Trim(str거래처) <> "" Then
                                If Common.g_작업환경.DB종류 = "MYSQL" Then
                                    str_limit = " LIMIT " & nMaxFetch & " "
                                Else
                                    str_top = " TOP " & nMaxFetch & " "
                                End If

                                str거래처_조건 = "select " & str_top & " " & str거래처_조건
                                If Common.g_작업환경.DB분리여부_거래처마스터 Then
                                    str거래처_검색조건 = ""
                                    With Common.g_작업환경.m_cls거래처마스터_필드정보
                                        ' Each configured searchable column adds an OR'ed LIKE
                                        ' '%text%' condition. If none is configured the WHERE is
                                        ' left out and the first rows of the master are listed.
                                        If .거래처코드 <> "" Then
                                            If str거래처_검색조건 <> "" Then
                                                str거래처_검색조건 = str거래처_검색조건 & " or "
                                            End If
                                            str거래처_검색조건 = str거래처_검색조건 & .거래처코드 & " like '%" & sqlText(str거래처) & "%'"
                                        End If
                                        If .거래처명 <> "" Then
                                            If str거래처_검색조건 <> "" Then
                                                str거래처_검색조건 = str거래처_검색조건 & " or "
                                            End If
                                            str거래처_검색조건 = str거래처_검색조건 & .거래처명 & " like '%" & sqlText(str거래처) & "%'"
                                        End If
                                        If .상호 <> "" Then
                                            If str거래처_검색조건 <> "" Then
                                                str거래처_검색조건 = str거래처_검색조건 & " or "
                                            End If
                                            str거래처_검색조건 = str거래처_검색조건 & .상호 & " like '%" & sqlText(str거래처) & "%'"
                                        End If
                                    End With
                                Else
                                    str거래처_검색조건 = "거래처코드 like '%" & sqlText(str거래처) & "%'" & _
                                    " or 거래처명 like '%" & sqlText(str거래처) & "%'" & _
                                    " or 상호 like '%" & sqlText(str거래처) & "%'"
                                End If
                                If str거래처_검색조건 <> "" Then
                                    str거래처_검색조건 = " where " & str거래처_검색조건
                                End If
                            Else
                                If Common.g_작업환경.DB종류 = "MYSQL" Then
                                    str_limit = " LIMIT " & nMaxFetch & " "
                                Else
                                    str_top = " TOP " & nMaxFetch & " "
                                End If

                                str거래처_조건 = "select " & str_top & " " & str거래처_조건
                                str거래처_검색조건 = ""
                            End If
                            ' The LIMIT tail comes after the WHERE, which is where MySQL expects
                            ' it.
                            query = str거래처_조건 & " from " & cls거래처마스터.TBLNAME_거래처마스터 & str거래처_검색조건 & str_limit

                            odbcCmd.CommandText = query
                            OdbcDataReader = odbcCmd.ExecuteReader
                            If OdbcDataReader.HasRows Then
                                nRow = 0
                                While OdbcDataReader.Read()
                                    spread최근거래처.ActiveSheet.AddRows(nRow, 1)
                                    For i = 0 To COL_최근거래처_COUNT - 1
                                        str필드명 = str최근거래처FieldArray(i)
                                        ' Only the customer columns are filled; 거래일자 and 매입단가 stay
                                        ' blank in search mode.
                                        If str필드명 = "거래처명" Or str필드명 = "상호" Or str필드명 = "거래처코드" _
                                        Or str필드명 = "긴급전화" Or str필드명 = "담당자명" Then
                                            str값 = cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal(str최근거래처FieldArray(i))), "S")
                                        Else
                                            str값 = ""
                                        End If
                                        spread최근거래처.ActiveSheet.Cells(nRow, i).Text = str값
                                    Next i
                                    nRow = nRow + 1
                                End While
                            End If
                            OdbcDataReader.Close()
                        End If
                    End If
                End If

                odbcCmd.Dispose()
            Catch ex As Exception
                loadSpread최근거래처 = False
                DatabaseManager.resetodbcCmd(odbcCmd, OdbcDataReader)
                Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
                GoTo LABEL_EXIT
            End Try
LABEL_EXIT:
            DatabaseManager.resetodbcCmd(odbcCmd, OdbcDataReader)
            Exit Function
        End Function

        ''' <summary>
        ''' Loads aggregate rows into the grid starting at row, for one work date, filtered by a
        ''' search text over order, product and customer fields, by the discard flag, optionally by
        ''' the order and cancel flags, and by 매입종류. 검색조건.n자료개수 goes in as a row cap, where 0 means
        ''' 500, and comes back as the number of rows loaded, while d합계금액 comes back as the sum of
        ''' 금액 + 부가세; both are zeroed when nothing loads or on error. nLastID is raised to the
        ''' largest ID seen so loadSpread매입주문서_추가 can fetch only newer rows, and row ends one past
        ''' the last filled row.
        ''' </summary>
        Public Function loadSpread매입주문서(ByVal scrid As String, _
        ByRef spread매입주문서 As FpSpread, _
        ByRef row As Integer, _
        ByRef 검색조건 As cls주문서검색조건, _
        ByVal str주문서매입종류 As String, _
        ByRef nLastID As Integer, _
        Optional ByVal str정렬기준 As String = "상품명", _
        Optional ByVal b폐기여부 As Boolean = False _
        ) As Boolean

            Dim odbcCmd As OdbcCommand
            Dim OdbcDataReader As OdbcDataReader
            Dim Query As String
            Dim i As Integer
            Dim str조건 As String
            Dim key_column As String
            Dim key_group_column As String
            Dim str_temp As String
            Dim str작업일자 As Date
            Dim n주문ID As Integer
            Dim str필드명 As String
            Dim str여부 As String
            Dim str검색어 As String
            Dim str주문일자 As String
            Dim str주문자 As String

            Dim top_query As String
            Dim top_query2 As String

            Dim b폐기 As String

            loadSpread매입주문서 = True

            b폐기 = "N"

            If b폐기여부 Then
                b폐기 = "Y"
            End If

            Try
                ' A cap of 0 is replaced by 500 before it is put into the query.
                If 검색조건.n자료개수 = 0 Then
                    검색조건.n자료개수 = 500
                End If
                ' The search text is escaped once and reused in every LIKE condition.
                str검색어 = sqlText(검색조건.검색어)

                top_query = ""
                top_query2 = ""
                If DatabaseManager.g_canDoQuery(scrid) = False Then
                    loadSpread매입주문서 = False
                    MsgBox("잠시 후에 다시 시도하십시오.", MsgBoxStyle.Information)
                    GoTo LABEL_EXIT
                End If
                DatabaseManager.setodbcCmd(odbcCmd, OdbcDataReader)

                ' The MDB branch uses the fixed master column names and the iif form; the other
                ' branch uses configured names for separated masters and CASE.
                Select Case Common.g_작업환경.DB종류
                    Case "MDB"
                        If Common.g_작업환경.DB분리여부_상품마스터 Then
                            MsgBox("loadSpread매입주문서(): MDB를 사용할 경우 상품마스터 DB를 분리하여 사용할 수 없습니다.", MsgBoxStyle.Critical)
                            loadSpread매입주문서 = False
                            GoTo LABEL_EXIT
                        End If
                        If 검색조건.검색어 <> "" Then
                            Query = " select "
                            str조건 = "주문.작업일자=" & _
                                DatabaseManager.DATE_QT & _
                                검색조건.작업일자.ToShortDateString & _
                                DatabaseManager.DATE_QT & _
                                " and (주문.비고 like '%" & str검색어 & "%'" & _
                                " or 주문.주문자 like '%" & str검색어 & "%'" & _
                                " or 주문.취소자 like '%" & str검색어 & "%'" & _
                                " or 주문.주문서번호 like '%" & str검색어 & "%'" & _
                                " or 주문.상품코드 like '%" & str검색어 & "%'" & _
                                " or 상품.상품제조사 like '%" & str검색어 & "%'" & _
                                " or 상품.상품명 like '%" & str검색어 & "%'" & _
                                " or 거래처.거래처코드 like '%" & str검색어 & "%'" & _
                                " or 거래처.거래처명 like '%" & str검색어 & "%'" & _
                                " or 거래처.상호 like '%" & str검색어 & "%'" & _
                                ")"
                        Else
                            Query = "select "
                            str조건 = "주문.작업일자=" & _
                                DatabaseManager.DATE_QT & _
                                검색조건.작업일자.ToShortDateString & _
                                DatabaseManager.DATE_QT
                        End If
                        ' The date and search conditions are wrapped in parentheses before the
                        ' ANDs, so the ORs of the search text do not bind to the filters that
                        ' follow.
                        If str조건 <> "" Then
                            str조건 = "(" & str조건 & ") and "
                        End If
                        str조건 = str조건 & " 주문.폐기여부='" & b폐기 & "'"
                        ' b전체 True drops only the order and cancel filters; the discard filter
                        ' always applies.
                        If 검색조건.b전체 = False Then
                            If 검색조건.b주문여부 = True Then
                                str여부 = "Y"
                            Else
                                str여부 = "N"
                            End If

                            str조건 = str조건 & " and 주문.주문여부='" & str여부 & "'"

                            If 검색조건.b취소여부 = True Then
                                str여부 = "Y"
                            Else
                                str여부 = "N"
                            End If

                            str조건 = str조건 & " and 주문.취소여부='" & str여부 & "'"

                        End If

                        ' An empty kind loads every 매입종류.
                        If str주문서매입종류 <> "" Then
                            str조건 = str조건 & " and 주문.매입종류='" & str주문서매입종류 & "'"
                        End If

                        Query = Query & _
                        " 주문.*,상품.상품제조사,상품.상품명,상품.상품규격,상품.상품소매출가격" & _
                        " , 거래처.거래처명, 재고.상품현재고"

                        Query = Query & _
                        ", iif(buy.approve_def is null, '0', buy.approve_def) as approve_def" & _
                        ", iif(buy.cancel_def is null, '0', buy.cancel_def) as cancel_def"

                        Query = Query & _
                        " from " & DatabaseManager.TBLNAME_주문서_집계 & " as 주문" & _
                        " left join " & cls상품마스터.TBLNAME_상품마스터 & " as 상품 on 주문.상품코드=상품.상품코드" & _
                        " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 on 주문.거래처코드=거래처.거래처코드" & _
                        " left join " & cls상품현재고.TBLNAME_상품현재고 & " 재고 on 주문.상품코드=재고.상품코드" & _
                        "   and 재고.재고기준일자=" & DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.현재고 & DatabaseManager.DATE_QT & _
                        "   and 재고.재고구분='" & "4" & "'"

                        Select Case Common.g_작업환경.DB종류
                            Case "MDB"
                                MsgBox("MDB 지원않함. 지원예정...", MsgBoxStyle.Information)
                                GoTo LABEL_EXIT
                        End Select

                        If str조건 <> "" Then
                            Query = Query & " where " & str조건
                        End If
                    Case Else
                        ' For MySQL the cap is appended after ORDER BY as a LIMIT tail.
                        If Common.g_작업환경.DB종류 = "MYSQL" Then
                            top_query2 = " LIMIT " & 검색조건.n자료개수
                        Else
                            top_query = " TOP " & 검색조건.n자료개수
                        End If

                        ' Each configured product or customer column adds one more OR'ed LIKE;
                        ' unconfigured columns are not searched.
                        If 검색조건.검색어 <> "" Then
                            Query = " select "
                            str조건 = " 주문.작업일자=" & DatabaseManager.DATE_QT & _
                                검색조건.작업일자.ToShortDateString & _
                                DatabaseManager.DATE_QT & _
                                " and (주문.비고 like '%" & str검색어 & "%'" & _
                                " or 주문.주문자 like '%" & str검색어 & "%'" & _
                                " or 주문.취소자 like '%" & str검색어 & "%'" & _
                                " or 주문.주문서번호 like '%" & str검색어 & "%'" & _
                                " or 주문.상품코드 like '%" & str검색어 & "%'"
                            If Common.g_작업환경.DB분리여부_상품마스터 Then
                                With Common.g_작업환경.m_cls상품마스터_필드정보
                                    If .상품제조사 <> "" Then
                                        str조건 = str조건 & _
                                        " or 상품." & .상품제조사 & _
                                        " like '%" & str검색어 & "%'"
                                    End If
                                    If .상품명 <> "" Then
                                        str조건 = str조건 & _
                                        " or 상품." & .상품명 & _
                                        " like '%" & str검색어 & "%'"
                                    End If
                                End With
                            Else
                                str조건 = str조건 & _
                                        " or 상품.상품제조사 like '%" & str검색어 & "%'" & _
                                        " or 상품.상품명 like '%" & str검색어 & "%'"
                            End If
                            If Common.g_작업환경.DB분리여부_거래처마스터 Then
                                With Common.g_작업환경.m_cls거래처마스터_필드정보
                                    If .거래처코드 <> "" Then
                                        str조건 = str조건 & _
                                        " or 거래처." & .거래처코드 & _
                                        " like '%" & str검색어 & "%'"
                                    End If
                                    If .거래처명 <> "" Then
                                        str조건 = str조건 & _
                                        " or 거래처." & .거래처명 & _
                                        " like '%" & str검색어 & "%'"
                                    End If
                                    If .상호 <> "" Then
                                        str조건 = str조건 & _
                                        " or 거래처." & .상호 & _
                                        " like '%" & str검색어 & "%'"
                                    End If
                                End With
                            Else
                                str조건 = str조건 & _
                            " or 거래처.거래처코드 like '%" & str검색어 & "%'" & _
                            " or 거래처.거래처명 like '%" & str검색어 & "%'" & _
                            " or 거래처.상호 like '%" & str검색어 & "%'"

                            End If
                            str조건 = str조건 & ")"
                        Else
                            Query = "select "
                            str조건 = " 주문.작업일자=" & DatabaseManager.DATE_QT & _
                                검색조건.작업일자.ToShortDateString & _
                                DatabaseManager.DATE_QT
                        End If
                        If str조건 <> "" Then
                            str조건 = "(" & str조건 & ") and "
                        End If
                        str조건 = str조건 & " 주문.폐기여부='" & b폐기 & "'"
                        If 검색조건.b전체 = False Then
                            If 검색조건.b주문여부 = True Then
                                str여부 = "Y"
                            Else
                                str여부 = "N"
                            End If

                            str조건 = str조건 & " and 주문.주문여부='" & str여부 & "'"

                            If 검색조건.b취소여부 = True Then
                                str여부 = "Y"
                            Else
                                str여부 = "N"
                            End If

                            str조건 = str조건 & " and 주문.취소여부='" & str여부 & "'"

                        End If

                        If str주문서매입종류 <> "" Then
                            str조건 = str조건 & " and 주문.매입종류='" & str주문서매입종류 & "'"
                        End If

                        Query = Query & " 주문.*"
                        ' Same aliasing as in read주문서레코드: configured columns under fixed aliases,
                        ' and '' or 0 for columns that are not configured.
                        If Common.g_작업환경.DB분리여부_상품마스터 Then
                            With Common.g_작업환경.m_cls상품마스터_필드정보
                                If .상품제조사 <> "" Then
                                    Query = Query & ", 상품." & .상품제조사 & " as 상품제조사"
                                Else
                                    Query = Query & ", '' as 상품제조사"
                                End If
                                If .상품명 <> "" Then
                                    Query = Query & ", 상품." & .상품명 & " as 상품명"
                                Else
                                    Query = Query & ", '' as 상품명"
                                End If
                                If .상품규격 <> "" Then
                                    Query = Query & ", 상품." & .상품규격 & " as 상품규격"
                                Else
                                    Query = Query & ", '' as 상품규격"
                                End If

                                If .상품소매출가격 <> "" Then
                                    Query = Query & ", 상품." & .상품소매출가격 & " as 상품소매출가격"
                                Else
                                    Query = Query & ", 0 as 상품소매출가격"
                                End If
                            End With
                        Else
                            Query = Query & ",상품.상품제조사,상품.상품명,상품.상품규격,상품.상품소매출가격"
                        End If
                        If Common.g_작업환경.DB분리여부_거래처마스터 Then
                            With Common.g_작업환경.m_cls거래처마스터_필드정보
                                If .거래처명 <> "" Then
                                    Query = Query & ", 거래처." & .거래처명 & " as 거래처명"
                                Else
                                    Query = Query & ", '' as 거래처명"
                                End If
                            End With
                        Else
                            Query = Query & ", 거래처.거래처명"
                        End If
                        Query = Query & ", 재고.상품현재고"
                        ' A missing buy row yields '0' for both flags, which the grid shows as not
                        ' set.
                        Query = Query & _
                        ", (case when buy.approve_def is null then '0' else buy.approve_def end) as approve_def" & _
                        ", (case when buy.cancel_def is null then '0' else buy.cancel_def end) as cancel_def"

                        '주문/거래처 ID
                        If Common.g_작업환경.DB분리여부_상품마스터 Then
                            key_column = "상품." & Common.g_작업환경.m_cls상품마스터_필드정보.상품코드
                        Else
                            key_column = "상품.상품코드"
                        End If
                        If Common.g_작업환경.DB분리여부_거래처마스터 Then
                            key_group_column = "거래처." & Common.g_작업환경.m_cls거래처마스터_필드정보.거래처코드
                        Else
                            key_group_column = "거래처.거래처코드"
                        End If
                        '온라인구분
                        Query = Query & ", 분수.온라인수량, 분수.두시간배송수량, 분수.당일배송수량, 분수.매장수량"
                        ' buy.buy_date is compared with the work date turned into yyyymmdd text by
                        ' buy일자식.
                        Query = Query & _
                        " from " & DatabaseManager.TBLNAME_주문서_집계 & " as 주문" & _
                        " left join " & cls상품마스터.TBLNAME_상품마스터 & " as 상품 on 주문.상품코드=" & _
                        key_column & "" & _
                        " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 on 주문.거래처코드=" & _
                        key_group_column & "" & _
                        " left join " & cls상품현재고.TBLNAME_상품현재고 & " 재고 " & _
                        "   on 주문.상품코드=재고.상품코드" & _
                        "       and 재고.재고기준일자=" & _
                        DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.현재고 & DatabaseManager.DATE_QT & _
                        "       and 재고.재고구분='" & "4" & "'" & "" & _
                        " left join " & clsBuy.TBLNAME_buy & " as buy on " & _
                        " " & buy일자식() & "=buy.buy_date" & _
                        " and 주문.작업번호=buy.buy_no"

                        ' Same per-aggregate channel sums as in read주문서레코드, over the relation
                        ' table joined to the individual rows.
                        Query = Query & " LEFT JOIN"
                        Query = Query & " (SELECT A.작업일자,A.작업번호,"

                        Query = Query & " SUM(CASE WHEN B.매입종류='" & cls주문서매입종류.on_line & "' THEN 수량 ELSE 0 END) AS 온라인수량,"
                        Query = Query & " SUM(CASE WHEN B.매입종류='" & cls주문서매입종류.off_line & "' THEN 수량 ELSE 0 END) AS 매장수량,"
                        Query = Query & " SUM(CASE WHEN B.당일배송여부='Y' THEN 수량 ELSE 0 END) AS 당일배송수량,"
                        Query = Query & " SUM(CASE WHEN B.두시간배송여부='Y' THEN 수량 ELSE 0 END) AS 두시간배송수량"
                        Query = Query & " FROM " & DatabaseManager.TBLNAME_주문서_관계 & " A"
                        Query = Query & " LEFT JOIN " & DatabaseManager.TBLNAME_주문서_개별 & " B ON A.개별작업일자=B.작업일자 AND A.개별작업번호=B.작업번호"
                        Query = Query & " GROUP BY A.작업일자,A.작업번호) 분수"
                        Query = Query & " ON 주문.작업일자=분수.작업일자 AND 주문.작업번호=분수.작업번호"

                        If str조건 <> "" Then
                            Query = Query & " where " & str조건
                        End If
                End Select

                검색조건.n자료개수 = 0
                검색조건.d합계금액 = 0

                ' The cap is already in the query text, so n자료개수 and d합계금액 were zeroed just before
                ' to count this load. Sorting is by work date, then by product name (the
                ' configured column with a separated master) or, for any other sort value, by ID.
                If str정렬기준 = "상품명" Then
                    If Common.g_작업환경.DB분리여부_상품마스터 Then
                        Query = Query & " order by 주문.작업일자, 상품." & Common.g_작업환경.m_cls상품마스터_필드정보.상품명
                    Else
                        Query = Query & " order by 주문.작업일자, 상품.상품명"
                    End If
                Else
                    Query = Query & " order by 주문.작업일자, 주문.ID"
                End If

                Query = Query & top_query2

                odbcCmd.CommandText = Query

                ' A single reader streams every row; each one fills one grid row.
                OdbcDataReader = odbcCmd.ExecuteReader
                If OdbcDataReader.HasRows Then
                    While OdbcDataReader.Read()
                        n주문ID = CInt(cls공통.checknull(OdbcDataReader.Item("ID"), "N"))
                        ' nLastID only grows, so the highest ID across this and earlier loads is
                        ' kept for the incremental loader.
                        If n주문ID > nLastID Then
                            nLastID = n주문ID
                        End If
                        검색조건.n자료개수 = 검색조건.n자료개수 + 1
                        ' Rows are added only past the sheet's end; existing rows from row onward
                        ' are overwritten in place, not cleared first.
                        If row >= spread매입주문서.ActiveSheet.RowCount Then
                            spread매입주문서.ActiveSheet.Rows.Add(row, 1)
                        End If
                        ' The parameter is reused as the current row's trimmed kind for the color
                        ' and the label.
                        str주문서매입종류 = Trim(cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal("매입종류")), "S"))
                        spread매입주문서.ActiveSheet.Cells(row, COL_LIST.COL_매입종류).BackColor = cls주문서매입종류.get색상(str주문서매입종류)

                        ' Each column is produced in COL_LIST order. str필드명 "B" marks checkbox
                        ' columns, whose value goes through Formula, and "C" plain text.
                        For i = 0 To COL_LIST.COL_COUNT - 1
                            str_temp = ""
                            str필드명 = "C"
                            Select Case i
                                Case COL_LIST.COL_매입종류
                                    str_temp = cls주문서매입종류.get종류(str주문서매입종류)
                                ' The registration time becomes hour and minute as four digits:
                                ' 07:42 gives 0742.
                                Case COL_LIST.COL_등록시간
                                    '07시42분 형태로 저장
                                    str_temp = Trim(cls공통.checknull(OdbcDataReader.Item("등록일시"), "S"))
                                    If str_temp <> "" Then
                                        str작업일자 = DateTime.Parse(str_temp)
                                        str_temp = Format(str작업일자.Hour, "00") & Format(str작업일자.Minute, "00")
                                    End If
                                ' Only '1' counts as set. A set flag colors the text of the whole
                                ' row, and since cancel comes after approve in COL_LIST, the
                                ' cancel color wins when both are set.
                                Case COL_LIST.COL_approve_def, COL_LIST.COL_cancel_def
                                    If Trim(cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal(strFieldArray(i))), "S")) <> "1" Then
                                        str_temp = ""
                                    Else
                                        str_temp = "Y"
                                    End If

                                    If str_temp = "Y" Then
                                        Select Case i
                                            Case COL_LIST.COL_approve_def
                                                spread매입주문서.ActiveSheet.Rows(row).ForeColor = myCOLOR.COLOR_APPROVE
                                            Case COL_LIST.COL_cancel_def
                                                spread매입주문서.ActiveSheet.Rows(row).ForeColor = myCOLOR.COLOR_CANCEL
                                        End Select
                                    End If
                                Case COL_LIST.COL_상품소매출가격
                                    str_temp = cls작업환경.format_internal_price(CDbl(cls공통.checknull(OdbcDataReader.Item(strFieldArray(i)), "D")))
                                ' Negative stock gets the minus color, every stock cell gets the
                                ' stock background, and zero stock shows as empty.
                                Case COL_LIST.COL_상품현재고
                                    str_temp = cls작업환경.format_internal_qty(CDbl(cls공통.checknull(OdbcDataReader.Item(strFieldArray(i)), "D")))
                                    If CInt(str_temp) < 0 Then
                                        spread매입주문서.ActiveSheet.Cells(row, i).ForeColor = myCOLOR.COLOR_MINUS_재고수량
                                    End If
                                    spread매입주문서.ActiveSheet.Cells(row, i).BackColor = myCOLOR.COLOR_상품현재고
                                    If CInt(str_temp) = 0 Then
                                        str_temp = ""
                                    End If
                                ' An edited quantity gets the edited-quantity background, and a
                                ' zero quantity shows as empty.
                                Case COL_LIST.COL_수량
                                    str_temp = cls작업환경.format_internal_qty(CDbl(cls공통.checknull(OdbcDataReader.Item(strFieldArray(i)), "D")))
                                    If Trim(cls공통.checknull(OdbcDataReader.Item("수량수정여부"), "S")) = "Y" Then
                                        spread매입주문서.ActiveSheet.Cells(row, i).BackColor = myCOLOR.COLOR_수정수량
                                    End If
                                    If CInt(str_temp) = 0 Then
                                        str_temp = ""
                                    End If
                                Case COL_LIST.COL_온라인수량
                                    str_temp = cls작업환경.format_internal_qty(CDbl(cls공통.checknull(OdbcDataReader.Item(strFieldArray(i)), "D")))
                                    If CInt(str_temp) = 0 Then
                                        str_temp = ""
                                    End If
                                Case COL_LIST.COL_두시간배송수량
                                    str_temp = cls작업환경.format_internal_qty(CDbl(cls공통.checknull(OdbcDataReader.Item(strFieldArray(i)), "D")))
                                    If CInt(str_temp) = 0 Then
                                        str_temp = ""
                                    End If
                                    ' The delivery sums get a light yellow background whatever
                                    ' their value.
                                    spread매입주문서.ActiveSheet.Cells(row, COL_LIST.COL_두시간배송수량).BackColor = System.Drawing.Color.LightYellow
                                Case COL_LIST.COL_당일배송수량
                                    str_temp = cls작업환경.format_internal_qty(CDbl(cls공통.checknull(OdbcDataReader.Item(strFieldArray(i)), "D")))
                                    If CInt(str_temp) = 0 Then
                                        str_temp = ""
                                    End If
                                    spread매입주문서.ActiveSheet.Cells(row, COL_LIST.COL_당일배송수량).BackColor = System.Drawing.Color.LightYellow
                                Case COL_LIST.COL_매장수량
                                    str_temp = cls작업환경.format_internal_qty(CDbl(cls공통.checknull(OdbcDataReader.Item(strFieldArray(i)), "D")))
                                    If CInt(str_temp) = 0 Then
                                        str_temp = ""
                                    End If
                                ' Shows 거래처명=거래처코드, the form checkUpdatedData splits; with neither
                                ' value the cell is left empty instead of showing a lone "=".
                                Case COL_LIST.COL_거래처
                                    str_temp = cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal("거래처명")), "S") & _
                                    "=" & cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal("거래처코드")), "S")
                                    If Trim(str_temp) = "=" Then
                                        str_temp = ""
                                    End If
                                Case COL_LIST.COL_단가
                                    str_temp = cls작업환경.format_internal_price(CDbl(cls공통.checknull(OdbcDataReader.Item(strFieldArray(i)), "D")))
                                Case COL_LIST.COL_공급가
                                    str_temp = cls작업환경.format_internal(CDbl(cls공통.checknull(OdbcDataReader.Item(strFieldArray(i)), "D")))
                                Case COL_LIST.COL_부가세
                                    str_temp = cls작업환경.format_internal(CDbl(cls공통.checknull(OdbcDataReader.Item(strFieldArray(i)), "D")))
                                ' The total is computed from 금액 and 부가세, the same sum that is
                                ' added to d합계금액.
                                Case COL_LIST.COL_합계금액
                                    str_temp = cls작업환경.format_internal(CDbl(cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal("금액")), "D")) _
                                    + CDbl(cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal("부가세")), "D")))
                                ' The order time shows only when there is an order date and one of
                                ' the order flags is 'Y'.
                                Case COL_LIST.COL_주문시간
                                    str_temp = Trim(cls공통.checknull(OdbcDataReader.Item("주문일자"), "S"))
                                    If str_temp <> "" And _
                                    (Trim(cls공통.checknull(OdbcDataReader.Item("주문처리"), "S")) = "Y" _
                                    Or Trim(cls공통.checknull(OdbcDataReader.Item("주문여부"), "S")) = "Y") Then
                                        str작업일자 = DateTime.Parse(str_temp)
                                        str_temp = Format(str작업일자.Hour, "00") & Format(str작업일자.Minute, "00")
                                    Else
                                        str_temp = ""
                                    End If
                                ' 'Y' maps to "True" and anything else to "False". The order
                                ' processing column also fills the order date and orderer cells,
                                ' and the cancel column fills the cancel date and canceller,
                                ' parsing 취소일자 only when the flag is "True".
                                Case COL_LIST.COL_부가세포함단가, COL_LIST.COL_주문처리, COL_LIST.COL_주문여부, COL_LIST.COL_취소여부
                                    '체크박스이므로 FORMULA입력이어야 함.
                                    str필드명 = "B"
                                    If Trim(cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal(strFieldArray(i))), "S")) <> "Y" Then
                                        str_temp = "False"
                                    Else
                                        str_temp = "True"
                                    End If

                                    Select Case i
                                        Case COL_LIST.COL_주문처리
                                            If str_temp = "True" Then
                                                spread매입주문서.ActiveSheet.Cells(row, COL_LIST.COL_주문처리).BackColor = myCOLOR.COLOR_주문처리
                                                spread매입주문서.ActiveSheet.Cells(row, COL_LIST.COL_상품명).BackColor = myCOLOR.COLOR_주문처리
                                            End If
                                            ' The order date is shown only when an orderer is
                                            ' stored, the same rule read주문서레코드 uses.
                                            str주문일자 = ""
                                            str주문자 = ""
                                            str주문자 = Trim(cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal("주문자")), "S"))
                                            If str주문자 <> "" Then
                                                str주문일자 = Trim(cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal("주문일자")), "S"))
                                                If str주문일자 <> "" Then
                                                    str작업일자 = DateTime.Parse(str주문일자)
                                                    str주문일자 = str작업일자.ToShortDateString
                                                End If
                                            End If
                                            spread매입주문서.ActiveSheet.Cells(row, COL_LIST.COL_주문일자).Text = str주문일자
                                            spread매입주문서.ActiveSheet.Cells(row, COL_LIST.COL_주문자).Text = str주문자
                                        Case COL_LIST.COL_주문여부
                                            If str_temp = "True" Then
                                                spread매입주문서.ActiveSheet.Cells(row, COL_LIST.COL_주문여부).BackColor = myCOLOR.COLOR_주문확인
                                                spread매입주문서.ActiveSheet.Cells(row, COL_LIST.COL_상품명).BackColor = myCOLOR.COLOR_주문확인
                                            End If
                                        ' The same two local strings are reused for the cancel
                                        ' date and canceller, cleared when the row is not
                                        ' cancelled.
                                        Case COL_LIST.COL_취소여부
                                            If str_temp = "False" Then
                                                str주문일자 = ""
                                                str주문자 = ""
                                            Else
                                                spread매입주문서.ActiveSheet.Rows(row).ForeColor = myCOLOR.COLOR_취소
                                                str작업일자 = DateTime.Parse(cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal("취소일자")), "S"))
                                                str주문일자 = str작업일자.ToShortDateString
                                                str주문자 = cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal("취소자")), "S")
                                            End If
                                            spread매입주문서.ActiveSheet.Cells(row, COL_LIST.COL_취소일자).Text = str주문일자
                                            spread매입주문서.ActiveSheet.Cells(row, COL_LIST.COL_취소자).Text = str주문자
                                    End Select
                                ' Derived checkbox: True when the 외상 amount is non-zero; the 현금
                                ' checkbox below follows the same rule.
                                Case COL_LIST.COL_외상여부
                                    '체크박스이므로 FORMULA입력이어야 함.
                                    str필드명 = "B"
                                    If CDbl(cls공통.checknull(OdbcDataReader.Item("외상금액"), "D")) <> 0 Then
                                        str_temp = "True"
                                    Else
                                        str_temp = "False"
                                    End If
                                Case COL_LIST.COL_현금여부
                                    str필드명 = "B"
                                    If CDbl(cls공통.checknull(OdbcDataReader.Item("현금금액"), "D")) <> 0 Then
                                        str_temp = "True"
                                    Else
                                        str_temp = "False"
                                    End If
                                Case COL_LIST.COL_외상금액
                                    str_temp = cls작업환경.format_internal(CDbl(cls공통.checknull(OdbcDataReader.Item(strFieldArray(i)), "D")))
                                Case COL_LIST.COL_현금금액
                                    str_temp = cls작업환경.format_internal(CDbl(cls공통.checknull(OdbcDataReader.Item(strFieldArray(i)), "D")))
                                ' Balance, last trade date and result columns get no value here,
                                ' so str_temp stays empty.
                                Case COL_LIST.COL_외상잔액
                                Case COL_LIST.COL_최종거래일
                                Case COL_LIST.COL_처리결과
                                Case Else
                                    If strFieldArray(i) <> "" Then
                                        str_temp = cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal(strFieldArray(i))), "S")
                                    End If
                            End Select
                            ' Checkbox values must go through Formula for the cell to show a
                            ' checked state; everything else is written as text.
                            If str필드명 = "B" Then
                                spread매입주문서.ActiveSheet.Cells(row, i).Formula = str_temp
                            Else
                                spread매입주문서.ActiveSheet.Cells(row, i).Text = str_temp
                            End If
                        Next i

                        '
                        '값 더하기...
                        '
                        검색조건.d합계금액 = 검색조건.d합계금액 + _
                            CDec(cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal("금액")), "D")) + _
                            CDec(cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal("부가세")), "D"))

                        ' By this point the record's 금액 + 부가세 has been added to d합계금액, with CDec
                        ' keeping the running total in Decimal; row then moves on to the next grid
                        ' row.
                        row = row + 1
                    End While
                Else
                    ' No matching rows makes the result False, which also zeroes the counters at
                    ' exit.
                    loadSpread매입주문서 = False
                End If

                OdbcDataReader.Close()
                odbcCmd.Dispose()

            Catch ex As Exception
                loadSpread매입주문서 = False
                DatabaseManager.resetodbcCmd(odbcCmd, OdbcDataReader)
                Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
                GoTo LABEL_EXIT
            End Try
LABEL_EXIT:
            DatabaseManager.resetodbcCmd(odbcCmd, OdbcDataReader)
            ' Callers reading the counters after a failed load see zeros instead of partial
            ' counts.
            If loadSpread매입주문서 = False Then
                검색조건.d합계금액 = 0
                검색조건.n자료개수 = 0
            End If
            Exit Function
        End Function


        ''' <summary>
        ''' Appends aggregate rows whose ID is above nLastID to an already loaded grid, on the
        ''' caller's connection and transaction. The filters match loadSpread매입주문서, except that with
        ''' a search text the rows are not limited to the work date. When the sort is by product
        ''' name, each new row is inserted just above the first grid row with the same product code;
        ''' otherwise, or for a product not yet shown, it goes at lastRow. lastRow grows by one for
        ''' each record either way.
        ''' </summary>
        Public Function loadSpread매입주문서_추가(ByRef oleConn As OdbcConnection, ByRef odbcTrans As OdbcTransaction, ByVal scrid As String, _
        ByRef spread매입주문서 As FpSpread, _
        ByRef lastRow As Integer, _
        ByRef 검색조건 As cls주문서검색조건, _
        ByVal str주문서매입종류 As String, _
        ByRef nLastID As Integer, _
        Optional ByVal str정렬기준 As String = "상품명", _
        Optional ByVal b폐기여부 As Boolean = False _
        ) As Boolean

            Dim odbcCmd As OdbcCommand
            Dim OdbcDataReader As OdbcDataReader
            Dim Query As String

            Dim i As Integer
            Dim real_row As Integer
            Dim str조건 As String
            Dim key_column As String
            Dim key_group_column As String
            Dim str_temp As String
            Dim str작업일자 As Date
            Dim n주문ID As Integer
            Dim str_temp_검색어 As String
            Dim str여부 As String
            Dim str검색어 As String
            Dim str주문일자 As String
            Dim str주문자 As String

            Dim top_query As String
            Dim top_query2 As String

            Dim b폐기 As String

            b폐기 = "N"

            If b폐기여부 Then
                b폐기 = "Y"
            End If

            loadSpread매입주문서_추가 = True

            Try

                ' A cap of 0 is replaced by 500, as in loadSpread매입주문서.
                If 검색조건.n자료개수 = 0 Then
                    검색조건.n자료개수 = 500
                End If
                str검색어 = sqlText(검색조건.검색어)

                If DatabaseManager.g_canDoQuery(oleConn, scrid) = False Then
                    loadSpread매입주문서_추가 = False
                    GoTo LABEL_EXIT
                End If
                DatabaseManager.setodbcCmd(oleConn, odbcTrans, odbcCmd, OdbcDataReader)

                Select Case Common.g_작업환경.DB종류
                    Case "MDB"
                        If Common.g_작업환경.DB분리여부_상품마스터 Then
                            MsgBox("loadSpread매입주문서_추가(): MDB를 사용할 경우 상품마스터 DB를 분리하여 사용할 수 없습니다.", MsgBoxStyle.Critical)
                            loadSpread매입주문서_추가 = False
                            GoTo LABEL_EXIT
                        End If
                        ' In the MDB branch the cap is a TOP head, used only together with a
                        ' search text.
                        If 검색조건.검색어 <> "" Then
                            Query = "select top " & 검색조건.n자료개수
                            str조건 = " 주문.비고 like '%" & str검색어 & "%'" & _
                                " or 주문.주문자 like '%" & str검색어 & "%'" & _
                                " or 주문.취소자 like '%" & str검색어 & "%'" & _
                                " or 주문.주문서번호 like '%" & str검색어 & "%'" & _
                                " or 상품.상품제조사 like '%" & str검색어 & "%'" & _
                                " or 상품.상품명 like '%" & str검색어 & "%'" & _
                                " or 거래처.거래처코드 like '%" & str검색어 & "%'" & _
                                " or 거래처.거래처명 like '%" & str검색어 & "%'" & _
                                " or 거래처.상호 like '%" & str검색어 & "%'"
                        Else
                            Query = "select "
                            str조건 = "주문.작업일자=" & DatabaseManager.DATE_QT & _
                                검색조건.작업일자.ToShortDateString & _
                                DatabaseManager.DATE_QT
                        End If
                        If str조건 <> "" Then
                            str조건 = "(" & str조건 & ") and "
                        End If
                        str조건 = str조건 & " 주문.폐기여부='" & b폐기 & "'"
                        If 검색조건.b전체 = False Then
                            If 검색조건.b주문여부 = True Then
                                str여부 = "Y"
                            Else
                                str여부 = "N"
                            End If

                            str조건 = str조건 & " and 주문.주문여부='" & str여부 & "'"

                            If 검색조건.b취소여부 = True Then
                                str여부 = "Y"
                            Else
                                str여부 = "N"
                            End If

                            str조건 = str조건 & " and 주문.취소여부='" & str여부 & "'"

                        End If

                        If str주문서매입종류 <> "" Then
                            str조건 = str조건 & " and 주문.매입종류='" & str주문서매입종류 & "'"
                        End If

                        ' Only rows with an ID above nLastID are fetched, so rows already in the
                        ' grid are not loaded again.
                        str조건 = str조건 & " and 주문.ID > " & nLastID

                        Query = Query & " 주문.*, 상품.상품제조사,상품.상품명,상품.상품규격,상품.상품소매출가격" & _
                        " , 거래처.거래처명, 재고.상품현재고"

                        Query = Query & _
                        ", iif(buy.approve_def is null, '0', buy.approve_def) as approve_def" & _
                        ", iif(buy.cancel_def is null, '0', buy.cancel_def) as cancel_def"

                        Query = Query & _
                        " from " & DatabaseManager.TBLNAME_주문서_집계 & " as 주문" & _
                        " left join " & cls상품마스터.TBLNAME_상품마스터 & " as 상품 on 주문.상품코드=상품.상품코드" & _
                        " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 on 주문.거래처코드=거래처.거래처코드" & _
                        " left join " & cls상품현재고.TBLNAME_상품현재고 & " 재고 on 주문.상품코드=재고.상품코드" & _
                        "   and 재고.재고기준일자=" & DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.현재고 & DatabaseManager.DATE_QT & _
                        "   and 재고.재고구분='" & "4" & "'"

                        Select Case Common.g_작업환경.DB종류
                            Case "MDB"
                                MsgBox("MDB 지원않함. 지원예정...", MsgBoxStyle.Information)
                                GoTo LABEL_EXIT
                        End Select

                        If str조건 <> "" Then
                            Query = Query & " where " & str조건
                        End If

                    Case Else
                        ' For MySQL the cap becomes a LIMIT tail; other kinds get a TOP head,
                        ' which is put into the select only when there is a search text.
                        If Common.g_작업환경.DB종류 = "MYSQL" Then
                            top_query2 = " LIMIT " & 검색조건.n자료개수
                        Else
                            top_query = " TOP " & 검색조건.n자료개수 & " "
                        End If

                        If 검색조건.검색어 <> "" Then
                            Query = "select " & top_query
                            str조건 = " 주문.비고 like '%" & str검색어 & "%'" & _
                                " or 주문.주문자 like '%" & str검색어 & "%'" & _
                                " or 주문.취소자 like '%" & str검색어 & "%'" & _
                                " or 주문.주문서번호 like '%" & str검색어 & "%'"
                            If Common.g_작업환경.DB분리여부_상품마스터 Then
                                With Common.g_작업환경.m_cls상품마스터_필드정보
                                    If .상품제조사 <> "" Then
                                        str조건 = str조건 & _
                                        " or 상품." & .상품제조사 & _
                                        " like '%" & str검색어 & "%'"
                                    End If
                                    If .상품명 <> "" Then
                                        str조건 = str조건 & _
                                        " or 상품." & .상품명 & _
                                        " like '%" & str검색어 & "%'"
                                    End If
                                End With
                            Else
                                str조건 = str조건 & _
                                        " or 상품.상품제조사 like '%" & str검색어 & "%'" & _
                                        " or 상품.상품명 like '%" & str검색어 & "%'"
                            End If
                            If Common.g_작업환경.DB분리여부_거래처마스터 Then
                                With Common.g_작업환경.m_cls거래처마스터_필드정보
                                    If .거래처코드 <> "" Then
                                        str조건 = str조건 & _
                                        " or 거래처." & .거래처코드 & _
                                        " like '%" & str검색어 & "%'"
                                    End If
                                    If .거래처명 <> "" Then
                                        str조건 = str조건 & _
                                        " or 거래처." & .거래처명 & _
                                        " like '%" & str검색어 & "%'"
                                    End If
                                    If .상호 <> "" Then
                                        str조건 = str조건 & _
                                        " or 거래처." & .상호 & _
                                        " like '%" & str검색어 & "%'"
                                    End If
                                End With
                            Else
                                str조건 = str조건 & _
                            " or 거래처.거래처코드 like '%" & str검색어 & "%'" & _
                            " or 거래처.거래처명 like '%" & str검색어 & "%'" & _
                            " or 거래처.상호 like '%" & str검색어 & "%'"
                            End If
                        Else
                            Query = "select "
                            str조건 = " 주문.작업일자=" & _
                                DatabaseManager.DATE_QT & _
                                검색조건.작업일자.ToShortDateString & _
                                DatabaseManager.DATE_QT
                        End If
                        If str조건 <> "" Then
                            str조건 = "(" & str조건 & ") and "
                        End If
                        str조건 = str조건 & " 주문.폐기여부='" & b폐기 & "'"
                        If 검색조건.b전체 = False Then
                            If 검색조건.b주문여부 = True Then
                                str여부 = "Y"
                            Else
                                str여부 = "N"
                            End If

                            str조건 = str조건 & " and 주문.주문여부='" & str여부 & "'"

                            If 검색조건.b취소여부 = True Then
                                str여부 = "Y"
                            Else
                                str여부 = "N"
                            End If

                            str조건 = str조건 & " and 주문.취소여부='" & str여부 & "'"

                        End If

                        If str주문서매입종류 <> "" Then
                            str조건 = str조건 & " and 주문.매입종류='" & str주문서매입종류 & "'"
                        End If
                        ' The ID condition is ANDed after the other filters, outside the
                        ' parenthesised search conditions.
                        str조건 = str조건 & " and 주문.ID > " & nLastID

                        Query = Query & " 주문.*"
                        If Common.g_작업환경.DB분리여부_상품마스터 Then
                            With Common.g_작업환경.m_cls상품마스터_필드정보
                                If .상품제조사 <> "" Then
                                    Query = Query & ", 상품." & .상품제조사 & " as 상품제조사"
                                Else
                                    Query = Query & ", '' as 상품제조사"
                                End If
                                If .상품명 <> "" Then
                                    Query = Query & ", 상품." & .상품명 & " as 상품명"
                                Else
                                    Query = Query & ", '' as 상품명"
                                End If
                                If .상품규격 <> "" Then
                                    Query = Query & ", 상품." & .상품규격 & " as 상품규격"
                                Else
                                    Query = Query & ", '' as 상품규격"
                                End If
                                If .상품소매출가격 <> "" Then
                                    Query = Query & ", 상품." & .상품소매출가격 & " as 상품소매출가격"
                                Else
                                    Query = Query & ", 0 as 상품소매출가격"
                                End If
                            End With
                        Else
                            Query = Query & ",상품.상품제조사,상품.상품명,상품.상품규격,상품.상품소매출가격"
                        End If
                        If Common.g_작업환경.DB분리여부_거래처마스터 Then
                            With Common.g_작업환경.m_cls거래처마스터_필드정보
                                If .거래처명 <> "" Then
                                    Query = Query & ", 거래처." & .거래처명 & " as 거래처명"
                                Else
                                    Query = Query & ", '' as 거래처명"
                                End If
                            End With
                        Else
                            Query = Query & ", 거래처.거래처명"
                        End If
                        Query = Query & ", 재고.상품현재고"

                        Query = Query & _
                        ", (case when buy.approve_def is null then '0' else buy.approve_def end) as approve_def" & _
                        ", (case when buy.cancel_def is null then '0' else buy.cancel_def end) as cancel_def"

                        '주문/거래처 ID
                        If Common.g_작업환경.DB분리여부_상품마스터 Then
                            key_column = "상품." & Common.g_작업환경.m_cls상품마스터_필드정보.상품코드
                        Else
                            key_column = "상품.상품코드"
                        End If
                        If Common.g_작업환경.DB분리여부_거래처마스터 Then
                            key_group_column = "거래처." & Common.g_작업환경.m_cls거래처마스터_필드정보.거래처코드
                        Else
                            key_group_column = "거래처.거래처코드"
                        End If

                        '온라인구분
                        Query = Query & ", 분수.온라인수량, 분수.두시간배송수량, 분수.당일배송수량, 분수.매장수량"
                        Query = Query & _
                        " from " & DatabaseManager.TBLNAME_주문서_집계 & " as 주문" & _
                        " left join " & cls상품마스터.TBLNAME_상품마스터 & " as 상품 on 주문.상품코드=" & _
                        key_column & "" & _
                        " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 on 주문.거래처코드=" & _
                        key_group_column & "" & _
                        " left join " & cls상품현재고.TBLNAME_상품현재고 & " 재고 on 주문.상품코드=재고.상품코드" & _
                        "   and 재고.재고기준일자=" & DatabaseManager.DATE_QT & DatabaseManager.cls기준일자종류.현재고 & DatabaseManager.DATE_QT & _
                        "   and 재고.재고구분='" & "4" & "'" & "" & _
                        " left join " & clsBuy.TBLNAME_buy & " as buy on " & _
                        " " & buy일자식() & "=buy.buy_date" & _
                        " and 주문.작업번호=buy.buy_no"

                        Query = Query & " LEFT JOIN"
                        Query = Query & " (SELECT A.작업일자,A.작업번호,"
                        Query = Query & " SUM(CASE WHEN B.매입종류='" & cls주문서매입종류.on_line & "' THEN 수량 ELSE 0 END) AS 온라인수량,"
                        Query = Query & " SUM(CASE WHEN B.매입종류='" & cls주문서매입종류.off_line & "' THEN 수량 ELSE 0 END) AS 매장수량,"
                        Query = Query & " SUM(CASE WHEN B.당일배송여부='Y' THEN 수량 ELSE 0 END) AS 당일배송수량,"
                        Query = Query & " SUM(CASE WHEN B.두시간배송여부='Y' THEN 수량 ELSE 0 END) AS 두시간배송수량"
                        Query = Query & " FROM " & DatabaseManager.TBLNAME_주문서_관계 & " A"
                        Query = Query & " LEFT JOIN " & DatabaseManager.TBLNAME_주문서_개별 & " B ON A.개별작업일자=B.작업일자 AND A.개별작업번호=B.작업번호"
                        Query = Query & " GROUP BY A.작업일자,A.작업번호) 분수"
                        Query = Query & " ON 주문.작업일자=분수.작업일자 AND 주문.작업번호=분수.작업번호"

                        If str조건 <> "" Then
                            Query = Query & " where " & str조건
                        End If
                End Select

                검색조건.n자료개수 = 0
                검색조건.d합계금액 = 0

                ' Same ordering as the full loader, so new rows arrive in the order they are
                ' placed.
                If str정렬기준 = "상품명" Then
                    If Common.g_작업환경.DB분리여부_상품마스터 Then
                        Query = Query & " order by 주문.작업일자, 상품." & Common.g_작업환경.m_cls상품마스터_필드정보.상품명
                    Else
                        Query = Query & " order by 주문.작업일자, 상품.상품명"
                    End If
                Else
                    Query = Query & " order by 주문.작업일자, 주문.ID"
                End If

                ' The LIMIT tail, empty for non-MySQL kinds, goes after ORDER BY.
                Query = Query & top_query2

                odbcCmd.CommandText = Query

                OdbcDataReader = odbcCmd.ExecuteReader
                If OdbcDataReader.HasRows Then
                    While OdbcDataReader.Read()

                        ' real_row starts at the end of the loaded rows and moves only if a row of
                        ' the same product is found.
                        real_row = lastRow  '마지막에 추가되는 row_num
                        n주문ID = CInt(cls공통.checknull(OdbcDataReader.Item("ID"), "N"))
                        If n주문ID > nLastID Then
                            nLastID = n주문ID
                        End If
                        검색조건.n자료개수 = 검색조건.n자료개수 + 1

                        '추가시 정렬기준이 "상품명"인 경우
                        If str정렬기준 = "상품명" Then
                            ' Example: with lastRow 10 and the product already at row 4, a blank
                            ' row is inserted at 4, the rows below shift down, and the record
                            ' fills row 4.
                            str_temp_검색어 = Trim(cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal("상품코드")), "S"))
                            'lRow는 새로운 row로 추가돌 것이므로 마지막 실제 row번호(lastRow-1)까지만
                            For i = 0 To lastRow - 1
                                If str_temp_검색어 = Trim(cls공통.checknull(spread매입주문서.ActiveSheet.Cells(i, COL_LIST.COL_상품코드).Text, "S")) Then
                                    real_row = i
                                    'insert하는 row와 같은 상품가 이미 존재하면 row를 추가하여 시작위치 변경
                                    spread매입주문서.ActiveSheet.AddRows(real_row, 1)
                                    Exit For
                                End If
                            Next i
                        End If

                        ' Appending at the end adds a row only when real_row is past the sheet's
                        ' current row count.
                        If real_row >= spread매입주문서.ActiveSheet.RowCount Then
                            spread매입주문서.ActiveSheet.Rows.Add(real_row, 1)
                        End If
                        str주문서매입종류 = Trim(cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal("매입종류")), "S"))

                        spread매입주문서.ActiveSheet.Cells(real_row, COL_LIST.COL_매입종류).BackColor = cls주문서매입종류.get색상(str주문서매입종류)

                        For i = 0 To COL_LIST.COL_COUNT - 1
                            Select Case i
                                Case COL_LIST.COL_매입종류
                                    str_temp = cls주문서매입종류.get종류(Trim(cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal(strFieldArray(i))), "S")))

                                Case COL_LIST.COL_등록시간
                                    '07시42분 형태로 저장
                                    str_temp = Trim(cls공통.checknull(OdbcDataReader.Item("등록일시"), "S"))
                                    If str_temp <> "" Then
                                        str작업일자 = DateTime.Parse(str_temp)
                                        str_temp = Format(str작업일자.Hour, "00") & Format(str작업일자.Minute, "00")
                                    End If

                                Case COL_LIST.COL_approve_def, COL_LIST.COL_cancel_def
                                    If Trim(cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal(strFieldArray(i))), "S")) <> "1" Then
                                        str_temp = ""
                                    Else
                                        str_temp = "Y"
                                    End If

                                    If str_temp = "Y" Then
                                        Select Case i
                                            Case COL_LIST.COL_approve_def
                                                spread매입주문서.ActiveSheet.Rows(real_row).ForeColor = myCOLOR.COLOR_APPROVE
                                            Case COL_LIST.COL_cancel_def
                                                spread매입주문서.ActiveSheet.Rows(real_row).ForeColor = myCOLOR.COLOR_CANCEL
                                        End Select
                                    End If

                                ' Stock is shown as the value from checknull with kind 'N', not
                                ' through format_internal_qty. Negative stock gets the minus
                                ' color, and zero shows as empty.
                                Case COL_LIST.COL_상품현재고
                                    str_temp = cls공통.checknull(OdbcDataReader.Item(strFieldArray(i)), "N")
                                    If CInt(str_temp) < 0 Then
                                        spread매입주문서.ActiveSheet.Cells(real_row, i).ForeColor = myCOLOR.COLOR_MINUS_재고수량
                                    End If
                                    spread매입주문서.ActiveSheet.Cells(real_row, i).BackColor = myCOLOR.COLOR_상품현재고
                                    If CInt(str_temp) = 0 Then
                                        str_temp = ""
                                    End If
                                ' The quantity is written as the raw value here, and an edited
                                ' quantity gets the edited-quantity background.
                                Case COL_LIST.COL_수량
                                    str_temp = cls공통.checknull(OdbcDataReader.Item(strFieldArray(i)), "N")
                                    If Trim(cls공통.checknull(OdbcDataReader.Item("수량수정여부"), "S")) = "Y" Then
                                        spread매입주문서.ActiveSheet.Cells(real_row, i).BackColor = myCOLOR.COLOR_수정수량
                                    End If
                                Case COL_LIST.COL_거래처
                                    str_temp = cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal("거래처명")), "S") & _
                                    "=" & cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal("거래처코드")), "S")
                                    If Trim(str_temp) = "=" Then
                                        str_temp = ""
                                    End If
                                Case COL_LIST.COL_합계금액
                                    str_temp = cls작업환경.format_internal(CDbl(cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal("금액")), "D")) _
                                    + CDbl(cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal("부가세")), "D")))
                                Case COL_LIST.COL_주문시간
                                    str_temp = Trim(cls공통.checknull(OdbcDataReader.Item("주문일자"), "S"))
                                    If str_temp <> "" And _
                                    (Trim(cls공통.checknull(OdbcDataReader.Item("주문처리"), "S")) = "Y" Or Trim(cls공통.checknull(OdbcDataReader.Item("주문여부"), "S")) = "Y") Then
                                        str작업일자 = DateTime.Parse(str_temp)
                                        str_temp = Format(str작업일자.Hour, "00") & Format(str작업일자.Minute, "00")
                                    Else
                                        str_temp = ""
                                    End If
                                ' 'Y' maps to "True" and anything else to "False". The order
                                ' processing and cancel columns also fill their date and person
                                ' cells directly.
                                Case COL_LIST.COL_부가세포함단가, COL_LIST.COL_주문처리, COL_LIST.COL_주문여부, COL_LIST.COL_취소여부
                                    '체크박스이므로 FORMULA입력이어야 함.
                                    If Trim(cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal(strFieldArray(i))), "S")) <> "Y" Then
                                        str_temp = "False"
                                    Else
                                        str_temp = "True"
                                    End If

                                    Select Case i
                                        Case COL_LIST.COL_주문처리
                                            If str_temp = "True" Then
                                                spread매입주문서.ActiveSheet.Cells(real_row, COL_LIST.COL_주문처리).BackColor = myCOLOR.COLOR_주문처리
                                                spread매입주문서.ActiveSheet.Cells(real_row, COL_LIST.COL_상품명).BackColor = myCOLOR.COLOR_주문처리
                                            End If
                                            str주문일자 = ""
                                            str주문자 = ""
                                            str주문자 = Trim(cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal("주문자")), "S"))
                                            If str주문자 <> "" Then
                                                str주문일자 = Trim(cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal("주문일자")), "S"))
                                                If str주문일자 <> "" Then
                                                    str작업일자 = DateTime.Parse(str주문일자)
                                                    str주문일자 = str작업일자.ToShortDateString
                                                End If
                                            End If
                                            spread매입주문서.ActiveSheet.Cells(real_row, COL_LIST.COL_주문일자).Text = str주문일자
                                            spread매입주문서.ActiveSheet.Cells(real_row, COL_LIST.COL_주문자).Text = str주문자
                                        Case COL_LIST.COL_주문여부
                                            If str_temp = "True" Then
                                                spread매입주문서.ActiveSheet.Cells(real_row, COL_LIST.COL_주문여부).BackColor = myCOLOR.COLOR_주문확인
                                                spread매입주문서.ActiveSheet.Cells(real_row, COL_LIST.COL_상품명).BackColor = myCOLOR.COLOR_주문확인
                                            End If
                                        Case COL_LIST.COL_취소여부
                                            If str_temp = "False" Then
                                                str주문일자 = ""
                                                str주문자 = ""
                                            Else
                                                spread매입주문서.ActiveSheet.Rows(real_row).ForeColor = myCOLOR.COLOR_취소

                                                str작업일자 = DateTime.Parse(cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal("취소일자")), "S"))
                                                str주문일자 = str작업일자.ToShortDateString
                                                str주문자 = cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal("취소자")), "S")
                                            End If
                                            spread매입주문서.ActiveSheet.Cells(real_row, COL_LIST.COL_취소일자).Text = str주문일자
                                            spread매입주문서.ActiveSheet.Cells(real_row, COL_LIST.COL_취소자).Text = str주문자
                                    End Select
                                Case COL_LIST.COL_외상여부
                                    '체크박스이므로 FORMULA입력이어야 함.
                                    If CDbl(cls공통.checknull(OdbcDataReader.Item("외상금액"), "D")) <> 0 Then
                                        str_temp = "True"
                                    Else
                                        str_temp = "False"
                                    End If
                                Case COL_LIST.COL_현금여부
                                    If CDbl(cls공통.checknull(OdbcDataReader.Item("현금금액"), "D")) <> 0 Then
                                        str_temp = "True"
                                    Else
                                        str_temp = "False"
                                    End If
                                Case COL_LIST.COL_외상잔액
                                    str_temp = ""
                                Case COL_LIST.COL_최종거래일
                                    str_temp = ""
                                Case COL_LIST.COL_처리결과
                                    str_temp = ""
                                Case Else
                                    If strFieldArray(i) <> "" Then
                                        str_temp = cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal(strFieldArray(i))), "S")
                                    Else
                                        str_temp = ""
                                    End If
                            End Select
                            ' Checkbox columns go through Formula. The order and cancel date and
                            ' person columns are not written in this step, because the order
                            ' processing and cancel branches have already filled them.
                            Select Case i
                                Case COL_LIST.COL_부가세포함단가, COL_LIST.COL_주문처리, COL_LIST.COL_주문여부, COL_LIST.COL_취소여부, COL_LIST.COL_외상여부, COL_LIST.COL_현금여부
                                    spread매입주문서.ActiveSheet.Cells(real_row, i).Formula = str_temp
                                ' A cell not written here keeps whatever was set for this row
                                ' earlier in the loop.
                                Case COL_LIST.COL_주문일자, COL_LIST.COL_주문자, COL_LIST.COL_취소일자, COL_LIST.COL_취소자
                                    '추가시 이미 주문처리된 경우 ...(여러 사용자가 동시에 작업할 때)
                                Case Else
                                    spread매입주문서.ActiveSheet.Cells(real_row, i).Text = str_temp
                            End Select
                        Next i

                        '
                        '값 더하기...
                        '
                        검색조건.d합계금액 = 검색조건.d합계금액 + _
                            CDec(cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal("금액")), "D")) + _
                            CDec(cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal("부가세")), "D"))
                        ' lastRow grows for every record, whether the row was inserted mid-sheet
                        ' or appended, since the sheet gained one row either way.
                        real_row = real_row + 1
                        lastRow = lastRow + 1
                    End While
                Else
                    ' No new rows makes the result False, which zeroes the counters at exit.
                    loadSpread매입주문서_추가 = False
                End If

                OdbcDataReader.Close()

            Catch ex As Exception
                loadSpread매입주문서_추가 = False
                DatabaseManager.resetodbcCmd(odbcCmd, OdbcDataReader)
                Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
                GoTo LABEL_EXIT
            End Try
LABEL_EXIT:
            DatabaseManager.resetodbcCmd(odbcCmd, OdbcDataReader)
            If loadSpread매입주문서_추가 = False Then
                검색조건.n자료개수 = 0
                검색조건.d합계금액 = 0
            End If
            Exit Function
        End Function

        ''' <summary>
        ''' Shows the individual orders behind one aggregate row: first those linked through the
        ''' relation table to the aggregate's date and number, and if there are none, every
        ''' individual order of that date with the same product code. Both queries also filter by
        ''' discard flag and by 매입종류 when one is given. Rows are colored by source kind and get the
        ''' cancel color when cancelled, and the result is False when neither query finds rows.
        ''' </summary>
        Public Function loadSpread개별매입주문서(ByVal scrid As String, _
        ByRef spread개별매입주문서 As FpSpread, _
        ByVal dt작업일자 As Date, _
        ByVal n작업번호 As Integer, _
        ByVal str상품코드 As String, _
        ByVal str주문서매입종류 As String, _
        Optional ByVal b폐기여부 As Boolean = False _
        ) As Boolean
            Dim odbcCmd As OdbcCommand
            Dim OdbcDataReader As OdbcDataReader
            Dim Query As String
            Dim com_Query As String
            Dim i As Integer
            Dim lCount As Integer
            Dim str조건 As String
            Dim str조건2 As String
            Dim key_column As String
            Dim str_temp As String

            Dim b폐기 As String

            Dim str개별_조회Field As String

            loadSpread개별매입주문서 = True

            b폐기 = "N"

            If b폐기여부 Then
                b폐기 = "Y"
            End If

            Try
                ' The grid is emptied first, so a failed or empty load leaves it empty.
                spread개별매입주문서.ActiveSheet.RowCount = 0
                lCount = 0

                If DatabaseManager.g_canDoQuery("주문서") = False Then
                    loadSpread개별매입주문서 = False
                    MsgBox("잠시 후에 다시 시도하십시오.", MsgBoxStyle.Information)
                    GoTo LABEL_EXIT
                End If

                DatabaseManager.setodbcCmd(odbcCmd, OdbcDataReader)

                ' The MDB branch builds only the relation query and no fallback.
                Select Case Common.g_작업환경.DB종류
                    Case "MDB"
                        If Common.g_작업환경.DB분리여부_상품마스터 Then
                            MsgBox("loadspread개별매입주문서(): MDB를 사용할 경우 상품마스터 DB를 분리하여 사용할 수 없습니다.", MsgBoxStyle.Critical)

                            loadSpread개별매입주문서 = False

                            GoTo LABEL_EXIT
                        End If
                        ' Here the date condition is on the relation table, i.e. the aggregate's
                        ' date, not the individual row's own date.
                        Query = "select "
                        str조건 = "관계.작업일자=" & _
                            DatabaseManager.DATE_QT & _
                            dt작업일자.ToShortDateString & _
                            DatabaseManager.DATE_QT
                        str조건 = str조건 & " and 관계.작업번호=" & n작업번호
                        If str조건 <> "" Then
                            str조건 = "(" & str조건 & ") and "
                        End If
                        str조건 = str조건 & " 주문.폐기여부='" & b폐기 & "'"
                        If str주문서매입종류 <> "" Then
                            str조건 = str조건 & " and 주문.매입종류='" & str주문서매입종류 & "'"
                        End If

                        Query = Query & _
                        " 주문.*,상품.상품제조사,상품.상품명,상품.상품규격,상품.상품소매출가격"

                        Query = Query & _
                        " from " & DatabaseManager.TBLNAME_주문서_관계 & " 관계" & _
                        " left join " & DatabaseManager.TBLNAME_주문서_개별 & " 주문 on 관계.개별작업일자=주문.작업일자 and 관계.개별작업번호=주문.작업번호" & _
                        " left join " & cls상품마스터.TBLNAME_상품마스터 & " 상품 on 주문.상품코드=상품.상품코드"

                        Select Case Common.g_작업환경.DB종류
                            Case "MDB"
                                MsgBox("MDB 지원않함. 지원예정...", MsgBoxStyle.Information)
                                GoTo LABEL_EXIT
                        End Select
                        If str조건 <> "" Then
                            Query = Query & " where " & str조건
                        End If

                    Case Else
                        ' Two queries are prepared: Query through the relation table for the given
                        ' aggregate, and com_Query over the individual table alone.
                        Query = "select "

                        '집계주문서
                        str조건 = " 관계.작업일자=" & DatabaseManager.DATE_QT & _
                            dt작업일자.ToShortDateString & _
                            DatabaseManager.DATE_QT
                        str조건 = str조건 & " and 관계.작업번호=" & n작업번호

                        '개별주문서
                        str조건2 = " 주문.작업일자=" & DatabaseManager.DATE_QT & _
                        dt작업일자.ToShortDateString & _
                        DatabaseManager.DATE_QT

                        ' The fallback matches individual rows by the aggregate's date and product
                        ' code instead of by links.
                        str조건2 = str조건2 & " and 주문.상품코드='" & sqlText(str상품코드) & "'"
                        ' The discard and kind filters are shared by both queries.
                        str개별_조회Field = " 주문.폐기여부='" & b폐기 & "'"

                        If str주문서매입종류 <> "" Then
                            str개별_조회Field = str개별_조회Field & " and 주문.매입종류='" & str주문서매입종류 & "'"
                        End If

                        str조건 = str조건 & " and " & str개별_조회Field
                        str조건2 = str조건2 & " and " & str개별_조회Field

                        Query = Query & _
                        " 주문.*"

                        If Common.g_작업환경.DB분리여부_상품마스터 Then
                            With Common.g_작업환경.m_cls상품마스터_필드정보
                                If .상품제조사 <> "" Then
                                    Query = Query & ", 상품." & .상품제조사 & " as 상품제조사"
                                Else
                                    Query = Query & ", '' as 상품제조사"
                                End If
                                If .상품명 <> "" Then
                                    Query = Query & ", 상품." & .상품명 & " as 상품명"
                                Else
                                    Query = Query & ", '' as 상품명"
                                End If
                                If .상품규격 <> "" Then
                                    Query = Query & ", 상품." & .상품규격 & " as 상품규격"
                                Else
                                    Query = Query & ", '' as 상품규격"
                                End If
                            End With
                        Else
                            Query = Query & ",상품.상품제조사,상품.상품명,상품.상품규격"
                        End If
                        If Common.g_작업환경.DB분리여부_상품마스터 Then
                            key_column = "상품." & Common.g_작업환경.m_cls상품마스터_필드정보.상품코드
                        Else
                            key_column = "상품.상품코드"
                        End If

                        ' com_Query copies the select list so far and gets its own FROM and WHERE
                        ' below.
                        com_Query = Query

                        ' Left joins from the relation table return one row per link, with NULL
                        ' order columns if a linked individual row is missing.
                        Query = Query & " FROM " & DatabaseManager.TBLNAME_주문서_관계 & " 관계" & _
                            " LEFT JOIN " & DatabaseManager.TBLNAME_주문서_개별 & " 주문 ON 관계.개별작업일자=주문.작업일자 AND 관계.개별작업번호=주문.작업번호" & _
                            " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " 상품 ON 주문.상품코드=" & key_column & ""

                        com_Query = com_Query & " FROM " & DatabaseManager.TBLNAME_주문서_개별 & " 주문" & _
                            " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " 상품 ON 주문.상품코드=" & key_column & ""

                        If str조건 <> "" Then
                            Query = Query & " where " & str조건
                        End If

                        If str조건2 <> "" Then
                            com_Query = com_Query & " where " & str조건2
                        End If

                End Select
                ' Both queries sort by date and ID, so the older individual orders come first.
                odbcCmd.CommandText = Query & " order by 주문.작업일자, 주문.ID"
                OdbcDataReader = odbcCmd.ExecuteReader
                ' The first reader is closed before the fallback runs on the same command.
                If Not OdbcDataReader.HasRows Then
                    OdbcDataReader.Close()
                    odbcCmd.CommandText = com_Query & " order by 주문.작업일자, 주문.ID"
                    OdbcDataReader = odbcCmd.ExecuteReader
                End If

                If OdbcDataReader.HasRows Then
                    While OdbcDataReader.Read()
                        ' Rows are added only past the sheet's end.
                        If lCount >= spread개별매입주문서.ActiveSheet.RowCount Then
                            spread개별매입주문서.ActiveSheet.Rows.Add(lCount, 1)
                        End If
                        str_temp = cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal("매입종류")), "S")
                        ' Only the three individual kinds color the row; any other kind keeps the
                        ' default background.
                        Select Case str_temp
                            Case cls주문서매입종류.개별
                                spread개별매입주문서.ActiveSheet.Rows(lCount).BackColor = myCOLOR.COLOR_개별
                            Case cls주문서매입종류.off_line
                                spread개별매입주문서.ActiveSheet.Rows(lCount).BackColor = myCOLOR.COLOR_OFFLINE
                            Case cls주문서매입종류.on_line
                                spread개별매입주문서.ActiveSheet.Rows(lCount).BackColor = myCOLOR.COLOR_ONLINE
                        End Select

                        ' A cancelled individual order gets the cancel color on the whole row.
                        If Trim(cls공통.checknull(OdbcDataReader.Item("취소여부"), "S")) = "Y" Then
                            spread개별매입주문서.ActiveSheet.Rows(lCount).ForeColor = myCOLOR.COLOR_취소
                        End If
                        For i = 0 To COL_개별_COUNT - 1
                            str_temp = str개별FieldArray(i)
                            Select Case str_temp
                                Case "매입종류"
                                    str_temp = cls주문서매입종류.get종류(Trim(cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal(str개별FieldArray(i))), "S")))
                                ' 'Y' becomes "True" and anything else "False", written as a
                                ' checkbox Formula below.
                                Case "집계여부"
                                    If Trim(cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal(str개별FieldArray(i))), "S")) <> "Y" Then
                                        str_temp = "False"
                                    Else
                                        str_temp = "True"
                                    End If
                                Case ""
                                    str_temp = ""
                                Case Else
                                    str_temp = cls공통.checknull(OdbcDataReader.GetValue(OdbcDataReader.GetOrdinal(str개별FieldArray(i))), "S")
                            End Select
                            ' Only the 집계여부 checkbox goes through Formula; date and person names
                            ' listed here are not written.
                            Select Case str개별FieldArray(i)
                                Case "집계여부"
                                    spread개별매입주문서.ActiveSheet.Cells(lCount, i).Formula = str_temp
                                Case "주문일자", "주문자", "취소일자", "취소자"
                                    '추가시 이미 주문처리된 경우 ...(여러 사용자가 동시에 작업할 때)
                                Case Else
                                    spread개별매입주문서.ActiveSheet.Cells(lCount, i).Text = str_temp
                            End Select
                        Next i
                        lCount = lCount + 1
                    End While
                Else
                    loadSpread개별매입주문서 = False
                End If

                OdbcDataReader.Close()
                odbcCmd.Dispose()
            Catch ex As Exception
                loadSpread개별매입주문서 = False
                DatabaseManager.resetodbcCmd(odbcCmd, OdbcDataReader)
                Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
                GoTo LABEL_EXIT
            End Try
LABEL_EXIT:
            DatabaseManager.resetodbcCmd(odbcCmd, OdbcDataReader)
        End Function

    End Class

    ''' <summary>
    ''' Filter and result holder passed by reference to the grid loaders, which read the filters and
    ''' then overwrite n자료개수 and d합계금액.
    ''' </summary>
    Public Class cls주문서검색조건
        Public 작업일자 As Date

        Public 검색어 As String
        ''' <summary>
        ''' True drops the order and cancel flag filters; b주문여부 and b취소여부 then have no effect.
        ''' </summary>
        Public b전체 As Boolean
        Public b주문여부 As Boolean
        Public b취소여부 As Boolean
        ''' <summary>
        ''' Going in, a row cap where 0 means 500; coming back, the number of rows loaded, or 0
        ''' after a failure.
        ''' </summary>
        Public n자료개수 As Int32
        ''' <summary>
        ''' Running sum of 금액 + 부가세 over the loaded rows, kept as Decimal.
        ''' </summary>
        Public d합계금액 As Decimal '참고) 주문서 작업계에서는 합계금액=금액+부가세

    End Class

    ''' <summary>
    ''' Module-wide scratch record that checkUpdatedData fills with the grid row's values to compare
    ''' against the database values; as a module field it is shared by every cls주문서 instance.
    ''' </summary>
    Private old주문서 As New cls주문서

    ''' <summary>
    ''' The yyyymmdd text of 주문.작업일자, the form of buy.buy_date, in the SQL of the database kind.
    ''' </summary>
    Private Function buy일자식() As String
        ' DATE_FORMAT with %Y%m%d gives the eight-digit text directly.
        If Common.g_작업환경.DB종류 = "MYSQL" Then Return "DATE_FORMAT(주문.작업일자, '%Y%m%d')"
        ' CONVERT style 120 gives text like yyyy-mm-dd hh:mi:ss; characters 1-4, 6-7 and 9-10
        ' joined give yyyymmdd, the same text as the MySQL branch.
        Return "(substring(convert(char(19), 주문.작업일자, 120), 1, 4)+substring(convert(char(19), 주문.작업일자, 120), 6, 2)+substring(convert(char(19), 주문.작업일자, 120), 9, 2))"
    End Function

    ''' <summary>
    ''' Escapes a value for a single-quoted SQL literal: quotes are doubled, so O'Neil becomes
    ''' O''Neil, and Nothing becomes an empty string.
    ''' </summary>
    Private Function sqlText(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        ' MySQL treats backslash as an escape inside string literals by default, so it is doubled
        ' before the quotes are doubled.
        If Common.g_작업환경.DB종류 = "MYSQL" Then
            value = value.Replace("\", "\\")
        End If
        Return value.Replace("'", "''")
    End Function
End Module
