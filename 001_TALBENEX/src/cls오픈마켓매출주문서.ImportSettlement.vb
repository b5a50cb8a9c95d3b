' Reconciles a settlement spreadsheet from an open market, a mall tool or a card gateway against
' the unpaid sales rows of a second grid. importHTML_정산 loads the file into one grid, recognises
' its layout, skips the header rows, and then walks the data rows with one Select Case branch per
' layout. Some layouts settle each row alone. Others add up consecutive rows that share an order
' key and settle the whole group when the key changes. Each match writes the expected deposit, fee
' and shipping into the sales grid, and the source cells are colored and tallied in ByRef
' counters.
Partial Public Class cls오픈마켓매출주문서

    ''' <summary>
    ''' spread receives the file and is recolored. t_spread is the sales grid, addressed through the
    ''' COL_ column indexes passed in. b오픈마켓 False turns on the gateway header checks and the "카드매출"
    ''' wording in messages. The three counters are reset here and returned by reference. Returns
    ''' True only when the row scan finishes. An unopenable file, an empty sheet or an unknown
    ''' layout returns False after a message box. Any exception is rethrown as a new Exception after
    ''' the cursor is reset.
    ''' </summary>
    Public Function importHTML_정산(ByRef dlgStat As Form,
                                ByVal b오픈마켓 As Boolean,
                                ByRef spread As FarPoint.Win.Spread.FpSpread,
                                ByRef t_spread As FarPoint.Win.Spread.FpSpread,
                                ByVal strExcelFile As String,
                                ByVal dt입금일자 As Date,
                                ByVal COL_입금여부 As Integer,
                                ByVal COL_거래처 As Integer,
                                ByVal COL_비고 As Integer,
                                ByVal COL_카드매출액 As Integer,
                                ByVal COL_수수료율 As Integer,
                                ByVal COL_입금예정액 As Integer,
                                ByVal COL_예정수수료 As Integer,
                                ByVal COL_운반비 As Integer,
                                ByRef nTotalCnt As Integer,
                                ByRef nFoundCnt As Integer,
                                ByRef nNotFoundCnt As Integer) As Boolean

        ' Holds the OpenExcel result first and the final return value later. Every GoTo
        ' FunctionEnd leaves it False, and only the end of the row scan sets it True.
        Dim bReturn As Boolean = False
        Dim bShowOK As Boolean = False
        Dim cls As New cls오픈마켓매출주문상품(scrid)
        Dim cls_적요 As New cls오픈마켓상품정보(scrid)
        Dim cls_은행 As New cls오픈마켓은행계좌(scrid)
        Dim cls_신용카드 As New cls오픈마켓신용카드(scrid)
        Dim nRow As Integer = 0

        Dim d부가세율 As Double = (g_작업환경.d부가세율 + 100) / 100

        Dim b셀검증 As Boolean = False

        ' The names do not match the colors: colorBlack is green, and colorTrans, colorWhite and
        ' colorYellow are all white. A matched record therefore ends as white text on green and an
        ' unmatched one as red text on white. The "yellow on blue" marks further down are really
        ' white on blue.
        Dim colorBlack As Color = Color.Green
        Dim colorTrans As Color = Color.White
        Dim colorWhite As Color = Color.White
        Dim colorRed As Color = Color.Red
        Dim colorBlue As Color = Color.Blue
        Dim colorYellow As Color = Color.White

        ' These flags are set by the gateway header checks below. They decide how many header rows
        ' are skipped. In the 올더게이트 case they also decide whether the fee comes from the sales
        ' grid's 수수료율 or from the file's 수수료 column.
        Dim b올더게이트 As Boolean = False
        Dim b올더게이트2 As Boolean = False
        Dim b마스터피스 As Boolean = False
        ' Receives the settlement date text read from a gateway header cell. That cell is also
        ' painted yellow, so the user can see which date was recognised.
        Dim str입금일자 As String = ""
        Dim d수수료 As Double = 0
        Dim d수수료율 As Double = 0
        ' Used only to word the wrong-format message. It switches to "카드매출" when the import is not
        ' for an open market.
        Dim str구분 As String = "오픈마켓"
        Dim d입금예정액 As Double
        Dim d예정수수료 As Double
        Dim d운반비 As Double
        Dim d카드매출액 As Double
        Dim d적용금액 As Double
        Dim d정산액 As Double
        Dim d승인금액 As Double
        Dim d판매가 As Double
        Dim d지불금액 As Double
        If b오픈마켓 = False Then
            str구분 = "카드매출"
        End If

        Try
            ' The counters are ByRef and grow with += during the scan, so they must start at zero
            ' on every call.
            nTotalCnt = 0
            nFoundCnt = 0
            nNotFoundCnt = 0
            nRow = 0

            With spread

                ' Empties the target grid so that no rows from a previous import survive under the
                ' newly loaded file.
                .ActiveSheet.RowCount = 0

                ' A False result ends the import through FunctionEnd with bReturn still False.
                bReturn = .OpenExcel(strExcelFile)

                If bReturn = False Then
                    MsgBox("엑셀파일 [" & strExcelFile & "]을(를) 여는데 실패하였습니다.", MsgBoxStyle.Critical)

                    GoTo FunctionEnd
                End If

                Dim nTotalRow As Integer

                ' Shows the wait cursor, and DoEvents lets the form repaint it before the long
                ' scan blocks the UI thread. FunctionEnd and the Catch block both restore the
                ' default cursor.
                .Cursor = Cursors.WaitCursor
                Application.DoEvents()

                Dim rowSheet마감 As Integer

                ' -1 means no group has started yet. The grouped layouts set it to the first row
                ' of the open group. The found or not-found colors of the whole group are painted
                ' on that row only.
                rowSheet마감 = -1

                ' Gateway files carry a header block above the column titles. These checks run
                ' only for card imports and are tried in turn.
                If b오픈마켓 = False Then
                    ' On success the settlement date sits one row below nRow, and nRow ends two
                    ' rows further on. For example, starting at 0, the date is read at row 1 and
                    ' nRow becomes 2 for the column-title check.
                    b올더게이트 = checkFormat_정산_올더게이트(spread, nRow)

                    If b올더게이트 = True Then
                        nRow += 1
                        str입금일자 = Trim(spread.ActiveSheet.Cells(nRow, COL_LIST_정산_올더게이트.정산일자).Text)
                        spread.ActiveSheet.Cells(nRow, COL_LIST_정산_올더게이트.정산일자).BackColor = Color.Yellow
                        nRow += 1
                    Else
                        ' A failed check is followed by a reset to 0, so the next layout is tried
                        ' from the top of the sheet.
                        nRow = 0
                    End If

                    If b올더게이트 = False Then
                        ' In this layout the date is on the same row as the header, one column
                        ' right of the 정산일자 index, and only one row is skipped.
                        b올더게이트2 = checkFormat_정산_올더게이트2(spread, nRow)

                        If b올더게이트2 = True Then
                            str입금일자 = Trim(spread.ActiveSheet.Cells(nRow, COL_LIST_정산_올더게이트2.정산일자 + 1).Text)
                            spread.ActiveSheet.Cells(nRow, COL_LIST_정산_올더게이트2.정산일자 + 1).BackColor = Color.Yellow
                            nRow += 1
                        Else
                            nRow = 0
                        End If
                    End If

                    If b올더게이트 = False And b올더게이트2 = False Then
                        ' The KG header holds a period. Spaces are removed, the part getSplitValue
                        ' returns for index 1 after ':' is kept, and then the part for index 0
                        ' before '~' is kept, so a cell like "X : A ~ B" gives "A". Two rows are
                        ' then skipped.
                        b마스터피스 = checkFormat_정산_KG모빌리언스(spread, nRow)

                        If b마스터피스 = True Then
                            str입금일자 = Trim(spread.ActiveSheet.Cells(nRow, COL_LIST_정산_KG모빌리언스.정산일).Text)
                            str입금일자 = getSplitValue(str입금일자.Replace(" ", ""), ":", 1)
                            str입금일자 = getSplitValue(str입금일자, "~", 0)
                            spread.ActiveSheet.Cells(nRow, COL_LIST_정산_KG모빌리언스.정산일).BackColor = Color.Yellow
                            nRow += 2
                        Else
                            nRow = 0
                        End If
                    End If
                End If

                Dim strFormat As String

                ' Returns the layout name that the Select Case below compares with the cls오픈마켓종류
                ' constants. An empty string means the column titles were not recognised. It
                ' starts from the nRow left by the gateway checks.
                strFormat = checkFormat_정산(spread, nRow)

                ' Moves past the column-title row to the first data row.
                nRow += 1

                ' Both 올더게이트 layouts, and the 옥션 layout whose order number sits in 주문번호2 on a
                ' second row, have one more row before the data starts.
                If b올더게이트 Or b올더게이트2 Then
                    nRow += 1
                Else
                    If strFormat = cls오픈마켓종류.옥션 And COL_LIST_정산.주문번호2 <> -1 Then
                        nRow += 1
                    End If
                End If

                ' Counts the rows the file loaded, before the extra blank row is appended. Because
                ' the For below is inclusive, its last index, nTotalRow, is that blank row.
                nTotalRow = .ActiveSheet.RowCount

                ' This check runs after the layout test, so an empty sheet reports "자료가 없습니다" even
                ' when its layout was also unknown.
                If nTotalRow <= 0 Then
                    bReturn = False
                    MsgBox("자료가 없습니다.", MsgBoxStyle.Information)

                    GoTo FunctionEnd
                End If

                ' Unknown layout: nothing is matched, and the user is asked to confirm that the
                ' file is the right settlement export.
                If strFormat = "" Then
                    bReturn = False

                    MsgBox(str구분 & "의 정산자료 형식이 아닙니다." & vbCrLf &
                           vbCrLf &
                           "사용된 엑셀파일이 " & str구분 & " 정산자료인지 확인 후 작업을 계속하여 주십시오.",
                           MsgBoxStyle.Exclamation)

                    GoTo FunctionEnd
                End If

                ' Shared state of the grouped layouts: the key, date and buyer of the open group
                ' (date and buyer are used only by 샵N2), its running settlement and shipping sums,
                ' and nFirstRow, the number of keyed rows in the group. They live outside the loop
                ' so a group can span several rows.
                Dim strPrev주문번호 As String = ""
                Dim strPrev입금일자 As String = ""
                Dim strPrev주문자 As String = ""
                Dim nTotal건수 As Integer = 0
                Dim d건별정산금액 As Double
                Dim d건별정산금액합 As Double = 0
                Dim d정산선결제배송비 As Double = 0
                Dim d정산선결제배송비합 As Double = 0
                Dim b더바인드Update = False
                ' nFirstRow and nTCnt start at 0 by default. nTCnt counts the sales rows that
                ' carry the key of the group being closed.
                Dim nFirstRow As Integer
                Dim nTCnt As Integer

                d건별정산금액합 = 0

                ' One blank row below the data lets the grouped formats close their last group.
                .ActiveSheet.RowCount = nTotalRow + 1

                ' Runs from the first data row through the appended blank row. The per-row layouts
                ' stop at their first blank key. The grouped ones use that blank row to settle
                ' their last group.
                For rowXL As Integer = nRow To nTotalRow

                    ' Variables declared here with an initializer are reset on every row, so a key
                    ' or amount read in one row does not carry into the next.
                    Dim strNO As String
                    Dim str상품주문번호 As String = ""
                    Dim str주문번호 As String = ""
                    Dim str거래번호 As String = ""
                    Dim str사이트주문번호 As String = ""
                    Dim str배송번호 As String = ""
                    Dim str구매자 As String
                    Dim str결제일자 As String = ""
                    Dim str정산구분 As String = ""
                    Dim str물품번호 As String = ""
                    Dim str주문순번 As String = ""
                    Dim str송금액 As String = ""
                    Dim str정산선결제배송비 As String = ""
                    Dim str생성유형 As String = ""
                    Dim str취소구분 As String = ""
                    Dim str상품번호 As String = ""
                    Dim str장바구니번호 As String = ""
                    Dim str지불금액 As String = ""
                    Dim str주문클레임번호 As String = ""

                    ' The layout decides the path. KG모빌리언스, 올더게이트, 플레이오토, 다나와PC, G마켓, 옥션 and 인터파크
                    ' settle each row alone. 샵N2, 샵N, 가상온라인견적, 11번가 and part of 다나와조립PC sum rows
                    ' by key and settle when the key changes.
                    Select Case strFormat
                        Case cls오픈마켓종류.샵N2_명칭

                            ' 샵N2 groups rows by 상품주문번호. It also compares 결제일자 and 구매자 to decide
                            ' where a group ends.
                            strNO = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.No).Text)
                            str상품주문번호 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.상품주문번호).Text)
                            str구매자 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.구매자).Text)
                            str결제일자 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.결제일자).Text)

                            ' The scan stops on a blank key only while no group is open. With
                            ' an open group (sum not zero), the blank row is processed
                            ' instead: its empty key differs from strPrev주문번호, which closes
                            ' and writes the last group. A blank row is added below the sheet
                            ' data before the scan, so such a following row always exists.
                            If d건별정산금액합 = 0 And str상품주문번호 = "" And strNO <> "합계" Then
                                Exit For
                            End If

                            ' The summary row is left untouched and does not change the group
                            ' state. The stop test above exempts it, so its blank key does not end
                            ' the scan.
                            If strNO = "합계" Then

                            Else
                                ' A row with a shipping amount has its settlement amount dropped,
                                ' so it adds only to the shipping sum. For example, a row with
                                ' 건별정산금액 3000 and 배송비 3000 adds 0 and 3000.
                                d건별정산금액 = 0
                                d정산선결제배송비 = 0

                                If str상품주문번호 <> "" Then
                                    str송금액 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.건별정산금액).Text)
                                    str정산선결제배송비 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.배송비).Text)

                                    d건별정산금액 = CDbl(checknull(str송금액, "D"))
                                    d정산선결제배송비 = CDbl(checknull(str정산선결제배송비, "D"))

                                    If d정산선결제배송비 <> 0 Then
                                        d건별정산금액 = 0
                                    End If
                                End If

                                ' Remembers the first row of the very first group. Later groups
                                ' get their first row when the previous group is closed.
                                If rowSheet마감 = -1 Then rowSheet마감 = rowXL

                                ' Cleared on each row, so the shipping test inside the lookup only
                                ' sees a value moved from the sum of the group being closed.
                                d운반비 = CDbl(0)

                                ' VB's And binds tighter than Or. The group closes when the key
                                ' changes and the date differs, or the buyer differs, or the buyer
                                ' is the same and the row has no shipping. A shipping row with the
                                ' same buyer and date therefore joins the open group instead of
                                ' closing it.
                                If strPrev주문번호 <> "" And str상품주문번호 <> strPrev주문번호 And
                                            (str결제일자 <> strPrev입금일자 Or
                                            str구매자 <> strPrev주문자 Or
                                            strPrev주문자 = str구매자 And d정산선결제배송비 = 0) Then                           '전라인 마감

                                    'Excel 마감  : 입금마감
                                    'DB 입금마감 : 전라인 마감

                                    b셀검증 = False
                                    b더바인드Update = False
                                    ' Looks for the first sales row whose 입금예정액 is still blank and
                                    ' that belongs to this group. That row takes the whole group.
                                    With t_spread.ActiveSheet

                                        nTCnt = 0

                                        ' The sum test runs before each candidate. A group whose
                                        ' sum is zero or negative, such as one holding only
                                        ' shipping rows, is never matched and is counted as not
                                        ' found.
                                        For rowT_spread As Integer = 0 To .RowCount - 1
                                            If Trim(.Cells(rowT_spread, COL_입금예정액).Text) = "" Then
                                                If d건별정산금액합 <= 0 Then
                                                    Exit For
                                                End If

                                                '현재행의 금액
                                                d카드매출액 = CDbl(checknull(.Cells(rowT_spread, COL_카드매출액).Text, "D"))

                                                ' A match needs the 샵N name inside 거래처 and the group
                                                ' key anywhere inside 비고. InStr makes both tests
                                                ' substring tests.
                                                If InStr(Trim(.Cells(rowT_spread, COL_거래처).Text), cls오픈마켓종류.샵N_명칭) <> 0 And
                                                    InStr(Trim(.Cells(rowT_spread, COL_비고).Text), strPrev주문번호) <> 0 Then
                                                    b더바인드Update = True

                                                    ' The whole group sum becomes the expected deposit,
                                                    ' and the fee is what is left of the sale. A 30000
                                                    ' sale with a 27000 group sum gives a fee of 3000.
                                                    ' The group's shipping sum goes to 운반비.
                                                    d입금예정액 = d건별정산금액합
                                                    d건별정산금액합 = 0
                                                    d운반비 = d정산선결제배송비합
                                                    d정산선결제배송비합 = 0
                                                    d예정수수료 = d카드매출액 - d입금예정액

                                                    '기존내역에 업데이트
                                                    .Cells(rowT_spread, COL_입금여부).Formula = "True"
                                                    ' Once 입금예정액 holds text, the row fails the blank
                                                    ' test of every later lookup, so a sales row is
                                                    ' settled by at most one group in this import.
                                                    .Cells(rowT_spread, COL_입금예정액).Text = format_internal(d입금예정액)
                                                    .Cells(rowT_spread, COL_예정수수료).Text = format_internal(d예정수수료)
                                                    .Cells(rowT_spread, COL_운반비).Text = format_internal(d운반비)

                                                    b셀검증 = True

                                                    '상세금액은 더바인드에 있으나 전체금액은 없을 경우 조치..오전 10단

                                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.상품주문번호).ForeColor = colorYellow
                                                    ' These blue marks are painted over below, because
                                                    ' the found branch recolors the same three cells
                                                    ' green.
                                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.상품주문번호).BackColor = colorBlue

                                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.건별정산금액).ForeColor = colorYellow
                                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.건별정산금액).BackColor = colorBlue

                                                    ' Without shipping the 배송비 cell keeps its color.
                                                    ' Either way the lookup stops after the first match.
                                                    If d운반비 = 0 Then Exit For

                                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.배송비).ForeColor = colorYellow
                                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.배송비).BackColor = colorBlue

                                                    Exit For
                                                End If
                                            End If
                                        Next rowT_spread

                                    End With

                                    ' The found and not-found counts grow by the number of keyed
                                    ' rows in the group, so a three-row group adds 3. Only the
                                    ' group's first row is colored.
                                    If b셀검증 = False Then
                                        'Excel 마감  : 입금마감
                                        'DB 입금마감 : 전라인 마감
                                        nNotFoundCnt += nFirstRow

                                        spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.상품주문번호).ForeColor = colorRed
                                        spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.상품주문번호).BackColor = colorWhite

                                        spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.건별정산금액).ForeColor = colorRed
                                        spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.건별정산금액).BackColor = colorWhite

                                        spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.배송비).ForeColor = colorRed
                                        spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.배송비).BackColor = colorWhite
                                    Else
                                        nFoundCnt += nFirstRow

                                        spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.상품주문번호).ForeColor = colorTrans
                                        spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.상품주문번호).BackColor = colorBlack

                                        spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.건별정산금액).ForeColor = colorTrans
                                        spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.건별정산금액).BackColor = colorBlack

                                        spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.배송비).ForeColor = colorTrans
                                        spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.배송비).BackColor = colorBlack

                                    End If

                                    ' The closed group's sums are cleared, and the current row
                                    ' becomes the first row of the next group. Its own amounts are
                                    ' added only after this, so they never leak into the group
                                    ' just written.
                                    d건별정산금액합 = 0
                                    d정산선결제배송비합 = 0
                                    rowSheet마감 = rowXL
                                    nFirstRow = 0

                                End If

                                ' Runs after the close, so the current row opens the new group.
                                ' Rows without a key add nothing and are not counted.
                                If str상품주문번호 <> "" Then
                                    nTotalCnt += 1
                                    nFirstRow += 1

                                    d건별정산금액합 += d건별정산금액
                                    d정산선결제배송비합 += d정산선결제배송비
                                End If

                                ' Shipping rows never become the group key. The key, date and
                                ' buyer stay those of the last row that carried a settlement
                                ' amount.
                                If d정산선결제배송비 = 0 Then
                                    strPrev주문번호 = str상품주문번호
                                    strPrev입금일자 = str결제일자
                                    strPrev주문자 = str구매자
                                End If

                            End If

                        ' 샵N groups by 주문번호 alone. Any change of key closes the group, and
                        ' shipping rows simply add their shipping to whichever group they fall in.
                        Case cls오픈마켓종류.샵N_명칭

                            str주문번호 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.주문번호).Text)


                            ' A blank key with no open group ends the scan. With an open group,
                            ' the blank row goes on to close it.
                            If d건별정산금액합 = 0 And str주문번호 = "" Then
                                Exit For
                            End If

                            ' Same split as 샵N2: a row with shipping contributes only to the
                            ' shipping sum, so its settlement amount is zeroed.
                            d건별정산금액 = 0
                            d정산선결제배송비 = 0

                            If str주문번호 <> "" Then
                                str송금액 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.건별정산금액).Text)
                                str정산선결제배송비 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.배송비).Text)

                                d건별정산금액 = CDbl(checknull(str송금액, "D"))
                                d정산선결제배송비 = CDbl(checknull(str정산선결제배송비, "D"))

                                If d정산선결제배송비 <> 0 Then
                                    d건별정산금액 = 0
                                End If
                            End If

                            If rowSheet마감 = -1 Then rowSheet마감 = rowXL

                            d운반비 = CDbl(0)

                            ' The previous key must be non-empty, so the first data row, and a
                            ' keyed row right after a blank row, never close a group.
                            If strPrev주문번호 <> "" And str주문번호 <> strPrev주문번호 Then                           '전라인 마감

                                'Excel 마감  : 입금마감
                                'DB 입금마감 : 전라인 마감

                                b셀검증 = False
                                b더바인드Update = False
                                With t_spread.ActiveSheet

                                    ' The lookup gives the whole group sum to the first unpaid
                                    ' sales row whose 거래처 contains the 샵N name and whose 비고
                                    ' contains the group key, and then stops.
                                    nTCnt = 0

                                    '샵N

                                    For rowT_spread As Integer = 0 To .RowCount - 1
                                        If Trim(.Cells(rowT_spread, COL_입금예정액).Text) = "" Then
                                            If d건별정산금액합 <= 0 Then
                                                Exit For
                                            End If

                                            '현재행의 금액
                                            d카드매출액 = CDbl(checknull(.Cells(rowT_spread, COL_카드매출액).Text, "D"))

                                            If InStr(Trim(.Cells(rowT_spread, COL_거래처).Text), cls오픈마켓종류.샵N_명칭) <> 0 And
                                                InStr(Trim(.Cells(rowT_spread, COL_비고).Text), strPrev주문번호) <> 0 Then
                                                b더바인드Update = True

                                                ' Example: a group of 12000 and 8000 with 2500
                                                ' shipping, against a 22000 sale, writes 20000 as
                                                ' the deposit, 2000 as the fee and 2500 as 운반비.
                                                d입금예정액 = d건별정산금액합
                                                d건별정산금액합 = 0
                                                d운반비 = d정산선결제배송비합
                                                d정산선결제배송비합 = 0
                                                d예정수수료 = d카드매출액 - d입금예정액

                                                '기존내역에 업데이트
                                                .Cells(rowT_spread, COL_입금여부).Formula = "True"
                                                .Cells(rowT_spread, COL_입금예정액).Text = format_internal(d입금예정액)
                                                .Cells(rowT_spread, COL_예정수수료).Text = format_internal(d예정수수료)
                                                .Cells(rowT_spread, COL_운반비).Text = format_internal(d운반비)

                                                b셀검증 = True

                                                '상세금액은 더바인드에 있으나 전체금액은 없을 경우 조치..오전 10단

                                                spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.주문번호).ForeColor = colorYellow
                                                spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.주문번호).BackColor = colorBlue

                                                spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.건별정산금액).ForeColor = colorYellow
                                                spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.건별정산금액).BackColor = colorBlue

                                                If d운반비 = 0 Then Exit For

                                                spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.배송비).ForeColor = colorYellow
                                                spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.배송비).BackColor = colorBlue

                                                Exit For
                                            End If
                                        End If
                                    Next rowT_spread

                                End With

                                ' As in 샵N2, the counters move by the group's row count, and only
                                ' the rowSheet마감 row is colored.
                                If b셀검증 = False Then
                                    'Excel 마감  : 입금마감
                                    'DB 입금마감 : 전라인 마감
                                    nNotFoundCnt += nFirstRow

                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.주문번호).ForeColor = colorRed
                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.주문번호).BackColor = colorWhite

                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.건별정산금액).ForeColor = colorRed
                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.건별정산금액).BackColor = colorWhite

                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.배송비).ForeColor = colorRed
                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.배송비).BackColor = colorWhite

                                Else
                                    nFoundCnt += nFirstRow

                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.주문번호).ForeColor = colorTrans
                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.주문번호).BackColor = colorBlack

                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.건별정산금액).ForeColor = colorTrans
                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.건별정산금액).BackColor = colorBlack

                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.배송비).ForeColor = colorTrans
                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.배송비).BackColor = colorBlack

                                End If

                                ' Cleared before the current row's amounts are added below, so
                                ' those amounts open the next group.
                                d건별정산금액합 = 0
                                d정산선결제배송비합 = 0
                                rowSheet마감 = rowXL
                                nFirstRow = 0

                            End If

                            If str주문번호 <> "" Then
                                nTotalCnt += 1
                                nFirstRow += 1

                                d건별정산금액합 += d건별정산금액
                                d정산선결제배송비합 += d정산선결제배송비
                            End If

                            ' Updated on every row, blank rows included. After a blank row the
                            ' previous key is empty, so the next keyed row opens a fresh group
                            ' without another close.
                            strPrev주문번호 = str주문번호

                        ' KG모빌리언스 settles each 거래번호 on its own and copies the settlement amount
                        ' and fee straight from the file.
                        Case cls오픈마켓종류.KG모빌리언스_명칭
                            '		거래번호	거래등록일	거래시간	사용자	카드종류	승인번호	카드번호	결제방법	지불금액	승인금액	
                            'AS금액	반품금액	할인금액	취소일자	취소시간	수수료	적용금액	정산액 

                            str거래번호 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.거래번호).Text)


                            ' A blank 거래번호 marks the end of the data.
                            If str거래번호 = "" Then
                                Exit For
                            End If

                            ' Marks the row as read. The 거래번호 cell is recolored below by the found
                            ' or not-found branch.
                            .ActiveSheet.Cells(rowXL, COL_LIST_정산.거래번호).BackColor = Color.Yellow

                            nTotalCnt += 1

                            ' checknull with "D" prepares the cell text for CDbl. These are the
                            ' file's own values and are not recomputed from the sales grid.
                            d적용금액 = CDbl(checknull(.ActiveSheet.Cells(rowXL, COL_LIST_정산.적용금액).Text, "D"))
                            d수수료 = CDbl(checknull(Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.수수료).Text), "D"))
                            d정산액 = CDbl(checknull(Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.정산액).Text), "D"))

                            b셀검증 = False

                            With t_spread.ActiveSheet
                                For rowT_spread As Integer = 0 To .RowCount - 1

                                    ' Only sales rows with a blank 입금예정액, the KG name inside 거래처
                                    ' and the 거래번호 inside 비고 qualify, and the first one wins.
                                    If Trim(.Cells(rowT_spread, COL_입금예정액).Text) = "" Then
                                        If InStr(Trim(.Cells(rowT_spread, COL_거래처).Text), cls오픈마켓종류.KG모빌리언스_명칭) <> 0 And
                                            InStr(Trim(.Cells(rowT_spread, COL_비고).Text), str거래번호) <> 0 Then
                                            '현재행의 금액
                                            d카드매출액 = CDbl(checknull(.Cells(rowT_spread, COL_카드매출액).Text, "D"))

                                            d수수료율 = CDbl(checknull(.Cells(rowT_spread, COL_수수료율).Text, "D"))

                                            '기존내역에 업데이트
                                            .Cells(rowT_spread, COL_입금여부).Formula = "True"
                                            ' 정산액 becomes the deposit and 수수료 the fee, as given in
                                            ' the file. 운반비 is set to an empty string.
                                            .Cells(rowT_spread, COL_입금예정액).Text = format_internal(d정산액)
                                            .Cells(rowT_spread, COL_예정수수료).Text = format_internal(d수수료)
                                            .Cells(rowT_spread, COL_운반비).Text = ""
                                            b셀검증 = True

                                            Exit For
                                        End If
                                    End If
                                Next rowT_spread
                            End With

                            ' Each row counts once as found or not found, and its 거래번호, 사용자 and
                            ' 정산액 cells are colored.
                            If b셀검증 = False Then
                                nNotFoundCnt += 1
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.거래번호).ForeColor = colorRed
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.거래번호).BackColor = colorWhite
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.사용자).ForeColor = colorRed
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.사용자).BackColor = colorWhite

                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.정산액).ForeColor = colorRed
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.정산액).BackColor = colorWhite
                            Else
                                nFoundCnt += 1
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.거래번호).ForeColor = colorTrans
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.거래번호).BackColor = colorBlack

                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.사용자).ForeColor = colorTrans
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.사용자).BackColor = colorBlack

                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.정산액).ForeColor = colorTrans
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.정산액).BackColor = colorBlack

                            End If

                        ' 올더게이트 settles each order by its approved amount. The fee is computed
                        ' differently for the two header layouts detected above.
                        Case cls오픈마켓종류.올더게이트_명칭
                            'No	             	-> 거래번호
                            '지불ID	         	-> 승인번호
                            '지불금액	        
                            '주문번호	        

                            '주문처리상태	    
                            '결제완료일시	    
                            '대기상태	        
                            '교환유형	        
                            '변경예약	        
                            '반품유형	        

                            '반품사유	        
                            '대기사유	        
                            '보류사유	        
                            '거부사유	        
                            '상태변경일시	    

                            'No	             	-> 거래번호
                            'Settings Key	
                            'Cash Key	
                            '결제번호	
                            '종결번호	
                            '응답코드	
                            '승인번호	
                            '승인금액	
                            '주문번호	
                            '주문자	
                            '(기타주문정보)					
                            '카드번호	
                            '카드사	
                            '할부개월	

                            'No	            -> NO
                            '종류	
                            'KPG거래번호	
                            '결제수단	
                            '주문번호	
                            '주문자	
                            '주문자전화번호	
                            '주문자핸드폰번호	
                            '상품코드	
                            '상품명	
                            '옵션명	
                            '결제금액	
                            '카드승인번호	
                            '카드번호	
                            '카드사	
                            '할부개월	
                            '적립포인트			
                            '{주문전취소}사유	
                            '취소시간
                            '취소주문번호	

                            str주문번호 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.주문번호).Text)

                            ' A blank order number ends the data.
                            If str주문번호 = "" Then
                                Exit For
                            End If

                            ' A leading "M" is removed from the order number before matching.
                            If Mid(str주문번호, 1, 1) = "M" Then
                                str주문번호 = Mid(str주문번호, 2)
                            End If

                            ' Everything from the first hyphen on is dropped, so "M1234-2" becomes
                            ' "1234". A hyphen in the first position (nIndex 1) leaves the text as
                            ' it is.
                            Dim nIndex As Integer = InStr(str주문번호, "-")
                            If nIndex > 1 Then
                                str주문번호 = Left(str주문번호, nIndex - 1)
                            End If

                            .ActiveSheet.Cells(rowXL, COL_LIST_정산.주문번호).BackColor = Color.Yellow

                            nTotalCnt += 1

                            ' 승인금액 is the base of the settlement in both layouts.
                            d승인금액 = CDbl(checknull(.ActiveSheet.Cells(rowXL, COL_LIST_정산.승인금액).Text, "D"))

                            ' In the first layout the rate read here is replaced later by the
                            ' sales row's 수수료율, and the fee is computed during the lookup.
                            If b올더게이트 = True Then
                                d수수료율 = CDbl(checknull(Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.수수료).Text).Replace("%", ""), "D"))
                                d수수료 = 0

                            ElseIf b올더게이트2 = True Then
                                ' The second layout gives a fee amount, and VAT at g_작업환경.d부가세율
                                ' percent is added through Trunc. A 300 fee at a rate of 10
                                ' becomes 300 + Trunc(30, 0).
                                d수수료 = CDbl(checknull(Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.수수료).Text).Replace("%", ""), "D"))
                                d수수료 += Trunc(d수수료 * g_작업환경.d부가세율 / 100, 0)
                                d수수료율 = 0
                            End If

                            b셀검증 = False

                            With t_spread.ActiveSheet
                                For rowT_spread As Integer = 0 To .RowCount - 1

                                    ' A match needs a blank 입금예정액, the 올더게이트 name in 거래처 and the
                                    ' cleaned order number in 비고.
                                    If Trim(.Cells(rowT_spread, COL_입금예정액).Text) = "" Then
                                        If InStr(Trim(.Cells(rowT_spread, COL_거래처).Text), cls오픈마켓종류.올더게이트_명칭) <> 0 And
                                            InStr(Trim(.Cells(rowT_spread, COL_비고).Text), str주문번호) <> 0 Then
                                            '현재행의 금액
                                            d카드매출액 = CDbl(checknull(.Cells(rowT_spread, COL_카드매출액).Text, "D"))

                                            ' The first layout multiplies the approved amount by
                                            ' the sales row's 수수료율 percent and rounds the result
                                            ' with round_internal, so 10000 at 3.3 gives 330.
                                            If b올더게이트 = True Then
                                                d수수료율 = CDbl(checknull(.Cells(rowT_spread, COL_수수료율).Text, "D"))
                                                d예정수수료 = round_internal(d승인금액 * (d수수료율 / 100))

                                            ElseIf b올더게이트2 = True Then
                                                d예정수수료 = d수수료
                                            End If

                                            ' The deposit is the approved amount less the fee, for
                                            ' example 10000 − 330 = 9670. It is not based on the
                                            ' sales row's 카드매출액.
                                            d정산액 = d승인금액 - d예정수수료

                                            '기존내역에 업데이트
                                            .Cells(rowT_spread, COL_입금여부).Formula = "True"
                                            .Cells(rowT_spread, COL_입금예정액).Text = format_internal(d정산액)
                                            .Cells(rowT_spread, COL_예정수수료).Text = format_internal(d예정수수료)
                                            .Cells(rowT_spread, COL_운반비).Text = ""
                                            b셀검증 = True

                                            Exit For
                                        End If
                                    End If
                                Next rowT_spread
                            End With

                            ' The file row's 주문번호, 주문자 and 승인금액 cells are colored, and the row
                            ' counts once.
                            If b셀검증 = False Then
                                nNotFoundCnt += 1
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.주문번호).ForeColor = colorRed
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.주문번호).BackColor = colorWhite
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.주문자).ForeColor = colorRed
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.주문자).BackColor = colorWhite
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.승인금액).ForeColor = colorRed
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.승인금액).BackColor = colorWhite
                            Else
                                nFoundCnt += 1
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.주문번호).ForeColor = colorTrans
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.주문번호).BackColor = colorBlack
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.주문자).ForeColor = colorTrans
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.주문자).BackColor = colorBlack
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.승인금액).ForeColor = colorTrans
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.승인금액).BackColor = colorBlack
                            End If

                        ' 플레이오토 settles each site order number and computes the fee from the sales
                        ' grid instead of reading it from the file.
                        Case cls오픈마켓종류.플레이오토_명칭

                            'DB번호	= 거래번호	
                            'Site Order No	사이트주문번호
                            'Site Name	
                            '구매자	
                            '상품종류
                            '판매가
                            '수수료
                            '.....
                            '결제금액
                            '상품명
                            '구매자mall ID
                            '구매자	
                            '수령인	
                            '.....
                            '공급가격
                            '배송비
                            '기타비용
                            '정산금액
                            '.....
                            '수수료

                            str사이트주문번호 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.사이트주문번호).Text)

                            ' A blank site order number ends the data.
                            If str사이트주문번호 = "" Then
                                Exit For
                            End If

                            ' Both identifier cells are marked as read. The found or not-found
                            ' branch then recolors them.
                            .ActiveSheet.Cells(rowXL, COL_LIST_정산.DB번호).BackColor = Color.Yellow
                            .ActiveSheet.Cells(rowXL, COL_LIST_정산.사이트주문번호).BackColor = Color.Yellow

                            nTotalCnt += 1

                            d판매가 = CDbl(checknull(.ActiveSheet.Cells(rowXL, COL_LIST_정산.판매가).Text, "D"))

                            b셀검증 = False

                            With t_spread.ActiveSheet
                                For rowT_spread As Integer = 0 To .RowCount - 1
                                    If Trim(.Cells(rowT_spread, COL_입금예정액).Text) = "" Then
                                        ' Unlike most layouts there is no 거래처 test here. Any
                                        ' unpaid sales row whose 비고 contains the site order number
                                        ' matches.
                                        If InStr(Trim(.Cells(rowT_spread, COL_비고).Text), str사이트주문번호) <> 0 Then
                                            '현재행의 금액
                                            d카드매출액 = CDbl(checknull(.Cells(rowT_spread, COL_카드매출액).Text, "D"))

                                            ' The fee is the sale times the sales row's 수수료율
                                            ' percent, rounded by round_internal, and the deposit
                                            ' is the rest. A 50000 sale at 12 gives 6000 and
                                            ' 44000.
                                            d수수료율 = CDbl(checknull(.Cells(rowT_spread, COL_수수료율).Text, "D"))
                                            d수수료 = round_internal(d카드매출액 * (d수수료율 / 100))

                                            d정산액 = d카드매출액 - d수수료

                                            '기존내역에 업데이트
                                            .Cells(rowT_spread, COL_입금여부).Formula = "True"
                                            .Cells(rowT_spread, COL_입금예정액).Text = format_internal(d정산액)
                                            .Cells(rowT_spread, COL_예정수수료).Text = format_internal(d수수료)
                                            .Cells(rowT_spread, COL_운반비).Text = ""
                                            b셀검증 = True

                                            Exit For
                                        End If
                                    End If
                                Next rowT_spread
                            End With

                            ' Four cells of the file row are colored, and the row counts once as
                            ' found or not found.
                            If b셀검증 = False Then
                                nNotFoundCnt += 1
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.DB번호).ForeColor = colorRed
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.DB번호).BackColor = colorWhite
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.사이트주문번호).ForeColor = colorRed
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.사이트주문번호).BackColor = colorWhite
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.주문자).ForeColor = colorRed
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.주문자).BackColor = colorWhite

                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.판매가).ForeColor = colorRed
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.판매가).BackColor = colorWhite
                            Else
                                nFoundCnt += 1
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.DB번호).ForeColor = colorTrans
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.DB번호).BackColor = colorBlack
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.사이트주문번호).ForeColor = colorTrans
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.사이트주문번호).BackColor = colorBlack
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.주문자).ForeColor = colorTrans
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.주문자).BackColor = colorBlack

                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.판매가).ForeColor = colorTrans
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.판매가).BackColor = colorBlack
                            End If

                        ' 다나와PC takes 정산예정액 for each 세부주문No and treats the gap to the sale as the
                        ' fee.
                        Case cls오픈마켓종류.다나와PC_명칭
                            '세부주문No	
                            '주문상태	
                            '정산구분	
                            '서브쇼핑몰명칭	
                            '구매일	
                            '결제일	
                            '구매자명	
                            '구매수량	
                            '수령상태	
                            '수령일	
                            '상품명	
                            '구매단가	
                            '총금액	
                            '배송비	
                            '판매수수료	
                            '광고비	
                            '결제수수료	
                            '즉시할인	
                            '장바구니 할인	
                            '기타 추가 할인금액	
                            '다나와 포인트	
                            '광고적용금액	
                            '기타 추가 금액	
                            '정산예정액
                            '정산일		
                            '주문번호
                            '배송정보

                            str주문번호 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.세부주문No).Text)

                            ' A blank 세부주문No ends the data.
                            If str주문번호 = "" Then
                                Exit For
                            End If

                            nTotalCnt += 1

                            ' "0" is used when the file has no 정산예정액 column (index -1). The "원"
                            ' suffix is removed before conversion.
                            str송금액 = "0"
                            If COL_LIST_정산.정산예정액 <> -1 Then
                                str송금액 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.정산예정액).Text).Replace("원", "")
                            End If

                            b셀검증 = False
                            With t_spread.ActiveSheet
                                For rowT_spread As Integer = 0 To .RowCount - 1
                                    If Trim(.Cells(rowT_spread, COL_입금예정액).Text) = "" Then
                                        ' 거래처 must contain "다나와" (untrimmed) and 비고 must contain
                                        ' the 세부주문No.
                                        If InStr(.Cells(rowT_spread, COL_거래처).Text, "다나와") <> 0 And
                                            InStr(Trim(.Cells(rowT_spread, COL_비고).Text), str주문번호) <> 0 Then
                                            '현재행의 금액
                                            d카드매출액 = CDbl(checknull(.Cells(rowT_spread, COL_카드매출액).Text, "D"))

                                            '입금예정액
                                            d입금예정액 = CDbl(checknull(str송금액, "D"))

                                            ' The fee is the sale minus the expected deposit. A
                                            ' 100000 sale with "92000원" gives a deposit of 92000
                                            ' and a fee of 8000, and a deposit above the sale
                                            ' gives a negative fee.
                                            d예정수수료 = d카드매출액 - d입금예정액

                                            '기존내역에 업데이트
                                            .Cells(rowT_spread, COL_입금여부).Formula = "True"
                                            .Cells(rowT_spread, COL_입금예정액).Text = format_internal(d입금예정액)
                                            .Cells(rowT_spread, COL_예정수수료).Text = format_internal(d예정수수료)
                                            .Cells(rowT_spread, COL_운반비).Text = ""

                                            b셀검증 = True

                                            Exit For
                                        End If
                                    End If
                                Next rowT_spread
                            End With

                            ' Colors 세부주문No, 구매자 and 정산예정액 and counts the row once.
                            If b셀검증 = False Then
                                nNotFoundCnt += 1

                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.세부주문No).ForeColor = colorRed
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.세부주문No).BackColor = colorWhite

                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.구매자).ForeColor = colorRed
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.구매자).BackColor = colorWhite

                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.정산예정액).ForeColor = colorRed
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.정산예정액).BackColor = colorWhite

                            Else
                                nFoundCnt += 1

                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.세부주문No).ForeColor = colorTrans
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.세부주문No).BackColor = colorBlack

                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.구매자).ForeColor = colorTrans
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.구매자).BackColor = colorBlack

                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.정산예정액).ForeColor = colorTrans
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.정산예정액).BackColor = colorBlack

                            End If

                        ' 다나와조립PC uses two paths in one file. Rows whose 마켓 is one of the two
                        ' estimate markets, and any row met while a group is open, are grouped.
                        ' Other rows settle alone.
                        Case cls오픈마켓종류.다나와조립PC_명칭
                            '주문No	
                            '마켓	
                            '주문자	
                            '수령인	
                            '주문시간	
                            '결재시간	
                            '주문상태	
                            '영수증번호	
                            '상품ID	
                            '상품차수	
                            '상품명	
                            '주문량	
                            '주문단가	
                            '배송비	
                            '주문총금액	
                            '정산예정액	
                            '배송(완료)일	
                            '배송번호	
                            '마켓수수료	
                            '수수료비율	
                            '배송정보
                            '배송안내				

                            If COL_LIST_정산.주문No = -1 And COL_LIST_정산.주문번호 <> -1 Then
                                ' When the file has no 주문No column, the 주문번호 index is copied into
                                ' it. This writes to COL_LIST_정산 itself, so the change stays for
                                ' later rows and for later code that reads 주문No.
                                COL_LIST_정산.주문No = COL_LIST_정산.주문번호 'COl_LIST_정산.주문번호 이용
                            End If

                            str주문번호 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.주문No).Text)

                            ' An open group sends every row through this path. The row that ends a
                            ' group is grouped here even when its 마켓 would use the per-row path,
                            ' and it then starts a new group.
                            If d건별정산금액합 <> 0 Or _
                                Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.마켓).Text) = "가상온라인견적" Or Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.마켓).Text) = "다나와온라인견적서" Then
                                '마지막 라인 건 '정산예정액 or 주문no가 없을 경우 마무리 처리하기 위함. + '주문상태'

                                str주문번호 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.주문No).Text)

                                ' Stops only when no group is open and the key is blank.
                                If d건별정산금액합 = 0 And str주문번호 = "" Then
                                    Exit For
                                End If

                                d건별정산금액 = 0
                                d정산선결제배송비 = 0

                                ' The shipping amount, with "원" removed, is taken out of the
                                ' settlement amount. 정산예정액 55000 with 배송비 5000 adds 50000 to the
                                ' group and 5000 to the shipping sum.
                                If str주문번호 <> "" Then
                                    str송금액 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.정산예정액).Text)
                                    str정산선결제배송비 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.배송비).Text).Replace("원", "")

                                    d정산선결제배송비 = CDbl(checknull(str정산선결제배송비, "D"))
                                    d건별정산금액 = CDbl(checknull(str송금액, "D")) - d정산선결제배송비
                                End If

                                If rowSheet마감 = -1 Then rowSheet마감 = rowXL

                                ' Closing works as in the other grouped layouts, but both lookup
                                ' passes test 비고 only, with no 거래처 condition.
                                If strPrev주문번호 <> "" And str주문번호 <> strPrev주문번호 Then            '전라인 마감

                                    'Excel 마감  : 입금마감
                                    'DB 입금마감 : 전라인 마감

                                    str주문순번 = Trim(.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.No).Text)
                                    str배송번호 = ""
                                    str송금액 = Trim(.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.정산예정액).Text)
                                    str정산선결제배송비 = Trim(.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.배송비).Text).Replace("원", "")

                                    b셀검증 = False
                                    b더바인드Update = False
                                    With t_spread.ActiveSheet

                                        nTCnt = 0

                                        ' The first pass counts the unpaid sales rows whose 비고
                                        ' contains the closing key, so the second pass knows
                                        ' whether the group must be split.
                                        For rowT_spread As Integer = 0 To .RowCount - 1
                                            If Trim(.Cells(rowT_spread, COL_입금예정액).Text) = "" Then
                                                If InStr(Trim(.Cells(rowT_spread, COL_비고).Text), strPrev주문번호) <> 0 Then
                                                    nTCnt += 1
                                                End If
                                            End If
                                        Next rowT_spread

                                        ' The second pass writes each matching row until the sum
                                        ' is used up. The sum test stops the pass at the next
                                        ' unpaid row once the sum reaches zero.
                                        For rowT_spread As Integer = 0 To .RowCount - 1
                                            If Trim(.Cells(rowT_spread, COL_입금예정액).Text) = "" Then
                                                If d건별정산금액합 <= 0 Then
                                                    Exit For
                                                End If

                                                '현재행의 금액
                                                d카드매출액 = CDbl(checknull(.Cells(rowT_spread, COL_카드매출액).Text, "D"))

                                                If InStr(Trim(.Cells(rowT_spread, COL_비고).Text), strPrev주문번호) <> 0 Then
                                                    b더바인드Update = True

                                                    ' With two or more candidates, each row takes at
                                                    ' most its own sale and the rest carries over. A sum
                                                    ' of 30000 over sales of 20000 and 15000 writes
                                                    ' 20000 (fee 0), then 10000 (fee 5000). With one
                                                    ' candidate that row takes the whole sum.
                                                    If nTCnt >= 2 Then
                                                        If d건별정산금액합 > d카드매출액 Then
                                                            d입금예정액 = d카드매출액
                                                        Else
                                                            d입금예정액 = d건별정산금액합
                                                        End If

                                                        d건별정산금액합 = d건별정산금액합 - d입금예정액
                                                    Else

                                                        d입금예정액 = d건별정산금액합
                                                        d건별정산금액합 = 0
                                                    End If

                                                    ' Only the first matched row receives the shipping
                                                    ' sum. The sum is cleared, so later rows of a split
                                                    ' get 0 in 운반비.
                                                    d운반비 = d정산선결제배송비합
                                                    d정산선결제배송비합 = 0
                                                    d예정수수료 = d카드매출액 - d입금예정액

                                                    '기존내역에 업데이트
                                                    .Cells(rowT_spread, COL_입금여부).Formula = "True"
                                                    .Cells(rowT_spread, COL_입금예정액).Text = format_internal(d입금예정액)
                                                    .Cells(rowT_spread, COL_예정수수료).Text = format_internal(d예정수수료)
                                                    .Cells(rowT_spread, COL_운반비).Text = format_internal(d운반비)

                                                    b셀검증 = True

                                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.주문No).ForeColor = colorYellow
                                                    ' These blue marks on rowSheet마감 are overwritten by
                                                    ' the found branch, which recolors the same cells.
                                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.주문No).BackColor = colorBlue

                                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.정산예정액).ForeColor = colorYellow
                                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.정산예정액).BackColor = colorBlue

                                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.배송비).ForeColor = colorYellow
                                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.배송비).BackColor = colorBlue
                                                End If

                                            End If
                                        Next rowT_spread

                                    End With

                                    ' Counts the group's rows as found or not found and colors its
                                    ' first row.
                                    If b셀검증 = False Then
                                        nNotFoundCnt += nFirstRow
                                        spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.주문No).ForeColor = colorRed
                                        spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.주문No).BackColor = colorWhite

                                        spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.정산예정액).ForeColor = colorRed
                                        spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.정산예정액).BackColor = colorWhite

                                        spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.배송비).ForeColor = colorRed
                                        spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.배송비).BackColor = colorWhite
                                    Else
                                        nFoundCnt += nFirstRow
                                        spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.주문No).ForeColor = colorTrans
                                        spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.주문No).BackColor = colorBlack

                                        spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.정산예정액).ForeColor = colorTrans
                                        spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.정산예정액).BackColor = colorBlack

                                        spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.배송비).ForeColor = colorTrans
                                        spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.배송비).BackColor = colorBlack

                                    End If

                                    ' Clears the sums and makes the current row the first row of
                                    ' the next group, before its own amounts are added.
                                    d건별정산금액합 = 0
                                    d정산선결제배송비합 = 0
                                    rowSheet마감 = rowXL
                                    nFirstRow = 0
                                End If

                                ' Each keyed row is counted once in nTotalCnt and once more,
                                ' through nFirstRow, when its group closes.
                                If str주문번호 <> "" Then
                                    nTotalCnt += 1
                                    nFirstRow += 1

                                    d건별정산금액합 += d건별정산금액
                                    d정산선결제배송비합 += d정산선결제배송비

                                End If

                                ' Updated on every grouped row, so a blank row empties the key and
                                ' the next keyed row opens a new group without another close.
                                strPrev주문번호 = str주문번호

                            Else


                                '다나와온라인견적서
                                If Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.마켓).Text) = "" OrElse str주문번호 = "" Then
                                    ' In the per-row path, a row with no 마켓 or no 주문No ends the
                                    ' scan.
                                    Exit For
                                End If

                                nTotalCnt += 1

                                ' As with 다나와PC, a missing 정산예정액 column yields "0".
                                str송금액 = "0" '상세건별 미지원
                                If COL_LIST_정산.정산예정액 <> -1 Then
                                    str송금액 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.정산예정액).Text).Replace("원", "")
                                End If

                                ' Shipping is read only when the 배송비 column exists, and is 0
                                ' otherwise.
                                d정산선결제배송비 = 0
                                If COL_LIST_정산.배송비 <> -1 Then
                                    str정산선결제배송비 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.배송비).Text).Replace("원", "")
                                    d정산선결제배송비 = CDbl(checknull(str정산선결제배송비, "D"))
                                End If

                                b셀검증 = False
                                With t_spread.ActiveSheet
                                    For rowT_spread As Integer = 0 To .RowCount - 1
                                        If Trim(.Cells(rowT_spread, COL_입금예정액).Text) = "" Then
                                            ' The first unpaid sales row whose 비고 contains the
                                            ' 주문No matches, with no 거래처 test.
                                            If InStr(Trim(.Cells(rowT_spread, COL_비고).Text), str주문번호) <> 0 Then
                                                '현재행의 금액
                                                d카드매출액 = CDbl(checknull(.Cells(rowT_spread, COL_카드매출액).Text, "D"))

                                                '입금예정액
                                                d입금예정액 = CDbl(checknull(str송금액, "D")) - d정산선결제배송비

                                                ' The deposit is 정산예정액 minus shipping. 정산예정액 105000
                                                ' with shipping 5000, against a 110000 sale, gives a
                                                ' deposit of 100000, a fee of 10000 and 5000 in 운반비.
                                                d예정수수료 = d카드매출액 - d입금예정액

                                                '기존내역에 업데이트
                                                .Cells(rowT_spread, COL_입금여부).Formula = "True"
                                                .Cells(rowT_spread, COL_입금예정액).Text = format_internal(d입금예정액)

                                                .Cells(rowT_spread, COL_예정수수료).Text = format_internal(d예정수수료)
                                                .Cells(rowT_spread, COL_운반비).Text = format_internal(d정산선결제배송비)

                                                b셀검증 = True

                                                Exit For
                                            End If
                                        End If
                                    Next rowT_spread
                                End With

                                ' Colors 주문No, 구매자 and 정산예정액 and counts the row once.
                                If b셀검증 = False Then
                                    nNotFoundCnt += 1

                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.주문No).ForeColor = colorRed
                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.주문No).BackColor = colorWhite

                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.구매자).ForeColor = colorRed
                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.구매자).BackColor = colorWhite

                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.정산예정액).ForeColor = colorRed
                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.정산예정액).BackColor = colorWhite

                                Else
                                    nFoundCnt += 1
                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.주문No).ForeColor = colorTrans
                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.주문No).BackColor = colorBlack

                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.구매자).ForeColor = colorTrans
                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.구매자).BackColor = colorBlack

                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.정산예정액).ForeColor = colorTrans
                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.정산예정액).BackColor = colorBlack

                                End If

                            End If


                        ' 가상온라인견적 groups rows by 주문No, like the grouped path of 다나와조립PC. Its
                        ' lookups accept only sales rows whose 거래처 contains "다나와".
                        Case cls오픈마켓종류.가상온라인견적_명칭

                            'Seq	구매유형	배송번호	주문자	문의번호	주문번호	주문순번	상품번호	상품명	수량	우편번호	주소	연락처	핸드폰	배송메세지	입금자명	입금금액	반품번호	상품금액	배송비	미수금액	주문상태	택배사	운송장번호	반품사유	반품요청수량	반품접수일시	반품완료일시	반품신청	사용자에러	신주문자	신우편번호	신주소	신배송정보	신연락처	신전화번호	문의지역	문의유형	문의등록일
                            'Seq	구매유형	배송번호	주문자	문의번호	주문번호	주문순번	상품번호	상품명	수량	우편번호	주소	핸드폰	배송메세지	입금자명	입금금액	반품번호	상품금액	배송비		

                            '문의번호	주문번호	주문순번	상품번호	상품명	수량	우편번호	주소	핸드폰	배송메시지	입금자명	입금금액	반품번호	상품금액	배송비		배송번호	주문자	구매유형	구분

                            '상품번호	상품명	수량	우편번호	주소	핸드폰	배송메시지	입금자명	입금금액	반품번호	상품금액	배송비	매출일자	주문번호	주문순번	구매유형	배송번호

                            '주문번호	주문순번	상품번호	상품명	수령인	수령인전화번호	수령인핸드폰번호	우편번호	주소	입금자명	입금금액	반품번호	상품금액	배송비	배송메시지	구매유형	배송번호

                            '상품번호	상품명	수량	수령인우편번호	수령인주소	수령인핸드폰번호	배송메시지	입금자명	입금금액	반품번호	상품금액	배송비	매출발생일자	주문번호	주문순번	구매유형	배송번호	주문자

                            If COL_LIST_정산.주문No = -1 And COL_LIST_정산.주문번호 <> -1 Then
                                ' Same fallback as in 다나와조립PC. It also changes the shared
                                ' COL_LIST_정산.주문No for the rest of the run.
                                COL_LIST_정산.주문No = COL_LIST_정산.주문번호
                            End If

                            str주문번호 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.주문No).Text)

                            ' Stops only when no group is open and the key is blank.
                            If d건별정산금액합 = 0 And str주문번호 = "" Then
                                Exit For
                            End If

                            d건별정산금액 = 0
                            d정산선결제배송비 = 0

                            ' Adds 정산예정액 minus shipping to the group, and the shipping to the
                            ' shipping sum.
                            If str주문번호 <> "" Then
                                str송금액 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.정산예정액).Text)
                                str정산선결제배송비 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.배송비).Text).Replace("원", "")

                                d정산선결제배송비 = CDbl(checknull(str정산선결제배송비, "D"))
                                d건별정산금액 = CDbl(checknull(str송금액, "D")) - d정산선결제배송비
                            End If

                            If rowSheet마감 = -1 Then rowSheet마감 = rowXL

                            ' A key change closes the previous group, provided that group had a
                            ' key.
                            If strPrev주문번호 <> "" And str주문번호 <> strPrev주문번호 Then                           '전라인 마감

                                'Excel 마감  : 입금마감
                                'DB 입금마감 : 전라인 마감

                                str주문순번 = Trim(.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.주문순번).Text)
                                str배송번호 = Trim(.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.배송번호).Text)
                                str송금액 = Trim(.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.송금액).Text)
                                str정산선결제배송비 = Trim(.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.정산선결제배송비).Text).Replace("원", "")

                                b셀검증 = False
                                b더바인드Update = False
                                With t_spread.ActiveSheet

                                    ' The count pass accepts rows with "다나와" in 거래처 and the
                                    ' closing key in 비고. It decides whether the group is split
                                    ' over several sales rows.
                                    nTCnt = 0

                                    For rowT_spread As Integer = 0 To .RowCount - 1
                                        If Trim(.Cells(rowT_spread, COL_입금예정액).Text) = "" Then
                                            If InStr(.Cells(rowT_spread, COL_거래처).Text, "다나와") <> 0 And
                                                InStr(Trim(.Cells(rowT_spread, COL_비고).Text), strPrev주문번호) <> 0 Then
                                                nTCnt += 1
                                            End If
                                        End If
                                    Next rowT_spread

                                    For rowT_spread As Integer = 0 To .RowCount - 1
                                        If Trim(.Cells(rowT_spread, COL_입금예정액).Text) = "" Then
                                            If d건별정산금액합 <= 0 Then
                                                Exit For
                                            End If

                                            '현재행의 금액
                                            d카드매출액 = CDbl(checknull(.Cells(rowT_spread, COL_카드매출액).Text, "D"))

                                            If InStr(.Cells(rowT_spread, COL_거래처).Text, "다나와") <> 0 And
                                                InStr(Trim(.Cells(rowT_spread, COL_비고).Text), strPrev주문번호) <> 0 Then
                                                b더바인드Update = True

                                                ' Split rule as in 다나와조립PC: each candidate takes at
                                                ' most its own sale while more than one exists, and
                                                ' otherwise the single row takes the whole sum.
                                                If nTCnt >= 2 Then
                                                    If d건별정산금액합 > d카드매출액 Then
                                                        d입금예정액 = d카드매출액
                                                    Else
                                                        d입금예정액 = d건별정산금액합
                                                    End If

                                                    d건별정산금액합 = d건별정산금액합 - d입금예정액
                                                Else

                                                    d입금예정액 = d건별정산금액합
                                                    d건별정산금액합 = 0
                                                End If

                                                ' The shipping sum goes to the first matched row
                                                ' only, and later rows of a split get 0.
                                                d운반비 = d정산선결제배송비합
                                                d정산선결제배송비합 = 0
                                                d예정수수료 = d카드매출액 - d입금예정액

                                                '기존내역에 업데이트
                                                .Cells(rowT_spread, COL_입금여부).Formula = "True"
                                                .Cells(rowT_spread, COL_입금예정액).Text = format_internal(d입금예정액)
                                                .Cells(rowT_spread, COL_예정수수료).Text = format_internal(d예정수수료)
                                                .Cells(rowT_spread, COL_운반비).Text = format_internal(d운반비)

                                                b셀검증 = True

                                                spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.주문No).ForeColor = colorYellow
                                                spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.주문No).BackColor = colorBlue

                                                spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.정산예정액).ForeColor = colorYellow
                                                spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.정산예정액).BackColor = colorBlue

                                                spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.배송비).ForeColor = colorYellow
                                                spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.배송비).BackColor = colorBlue

                                            End If

                                        End If
                                    Next rowT_spread

                                End With

                                ' The counters move by nFirstRow, and only rowSheet마감 is colored.
                                If b셀검증 = False Then
                                    nNotFoundCnt += nFirstRow
                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.주문No).ForeColor = colorRed
                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.주문No).BackColor = colorWhite

                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.정산예정액).ForeColor = colorRed
                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.정산예정액).BackColor = colorWhite

                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.배송비).ForeColor = colorRed
                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.배송비).BackColor = colorWhite
                                Else
                                    nFoundCnt += nFirstRow
                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.주문No).ForeColor = colorTrans
                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.주문No).BackColor = colorBlack

                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.정산예정액).ForeColor = colorTrans
                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.정산예정액).BackColor = colorBlack

                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.배송비).ForeColor = colorTrans
                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.배송비).BackColor = colorBlack

                                End If

                                ' Resets the sums and the row count and makes the current row the
                                ' next group's first row.
                                d건별정산금액합 = 0
                                d정산선결제배송비합 = 0
                                rowSheet마감 = rowXL
                                nFirstRow = 0
                            End If

                            ' Accumulates the current row after any close, so it opens or extends
                            ' the new group.
                            If str주문번호 <> "" Then
                                nTotalCnt += 1
                                nFirstRow += 1

                                d건별정산금액합 += d건별정산금액
                                d정산선결제배송비합 += d정산선결제배송비
                            End If

                            ' A blank row empties the previous key, so no second close happens for
                            ' the following row.
                            strPrev주문번호 = str주문번호

                        ' G마켓 settles each row by order number and takes the file's remittance
                        ' amount as the deposit.
                        Case cls오픈마켓종류.G마켓_명칭
                            '결제단위이용내역서
                            '주문번호	
                            '주문일시	
                            '구매자	
                            '수령자	
                            '아이템	
                            '옵션	
                            '거래구분	
                            '결제타입	
                            '결제액	
                            '수수료	
                            '적용금액	
                            '수수료율	
                            '에누리	
                            '정산금액	
                            '구매확정일자	
                            '송금일	
                            '상태	

                            '정산내역서
                            '주문번호	
                            '장바구니번호	
                            '물품번호	
                            '주문일시	
                            '주문수량	
                            '구매자	
                            '수령자	
                            '결제금액	
                            '배송비	
                            '정산예정금액	
                            '정산된금액	
                            '대기상태	
                            '구매확정일	
                            '송금일자	
                            '여신수수료료	
                            '수수료	
                            '적용금액	
                            '서비스이용료	
                            '전체취소	
                            '정산일시	
                            '일부취소	
                            '일부취소로(정산예정금액변경)

                            Dim nY As Integer = -1
                            ' The key column is 체결번호, replaced by 주문번호 when the file has that
                            ' column, so 주문번호 wins when both exist.
                            If COL_LIST_정산.체결번호 <> -1 Then nY = COL_LIST_정산.체결번호
                            If COL_LIST_정산.주문번호 <> -1 Then nY = COL_LIST_정산.주문번호

                            str주문번호 = Trim(.ActiveSheet.Cells(rowXL, nY).Text)

                            ' A blank key ends the data.
                            If str주문번호 = "" Then
                                Exit For
                            End If

                            nTotalCnt += 1

                            str상품번호 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.상품번호).Text)
                            str장바구니번호 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.장바구니번호).Text)

                            ' 송금액 is preferred over 정산금액, with "원" removed. With neither column,
                            ' str송금액 keeps the empty string it was declared with.
                            If COL_LIST_정산.송금액 <> -1 Then
                                str송금액 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.송금액).Text).Replace("원", "")

                            ElseIf COL_LIST_정산.정산금액 <> -1 Then
                                str송금액 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.정산금액).Text).Replace("원", "")

                            End If

                            b셀검증 = False
                            With t_spread.ActiveSheet
                                For rowT_spread As Integer = 0 To .RowCount - 1
                                    If Trim(.Cells(rowT_spread, COL_입금예정액).Text) = "" Then
                                        ' The part that cls공통.getSplitValue returns for index 1 of
                                        ' the sales row's 거래처 text must equal the G마켓 거래처 code,
                                        ' and 비고 must contain the order number.
                                        If cls공통.getSplitValue(.Cells(rowT_spread, COL_거래처).Text, 1) = cls작업환경.G마켓_거래처코드 And
                                            InStr(Trim(.Cells(rowT_spread, COL_비고).Text), str주문번호) <> 0 Then
                                            '현재행의 금액
                                            d카드매출액 = CDbl(checknull(.Cells(rowT_spread, COL_카드매출액).Text, "D"))

                                            '입금예정액
                                            d입금예정액 = CDbl(checknull(str송금액, "D"))

                                            ' The fee is the sale minus the remittance, so a 50000
                                            ' sale with 45500 remitted writes 4500.
                                            d예정수수료 = d카드매출액 - d입금예정액

                                            '기존내역에 업데이트
                                            .Cells(rowT_spread, COL_입금여부).Formula = "True"
                                            .Cells(rowT_spread, COL_입금예정액).Text = format_internal(d입금예정액)

                                            .Cells(rowT_spread, COL_예정수수료).Text = format_internal(d예정수수료)
                                            .Cells(rowT_spread, COL_운반비).Text = ""

                                            '운반비는 빈 문자열을 기입

                                            b셀검증 = True

                                            Exit For
                                        End If
                                    End If
                                Next rowT_spread
                            End With

                            ' Colors the key cell, 상품번호 and whichever of 송금액 or 정산금액 was read, and
                            ' counts the row once.
                            If b셀검증 = False Then
                                nNotFoundCnt += 1
                                spread.ActiveSheet.Cells(rowXL, nY).ForeColor = colorRed
                                spread.ActiveSheet.Cells(rowXL, nY).BackColor = colorWhite

                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.상품번호).ForeColor = colorRed
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.상품번호).BackColor = colorWhite

                                If COL_LIST_정산.송금액 <> -1 Then
                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.송금액).ForeColor = colorRed
                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.송금액).BackColor = colorWhite

                                ElseIf COL_LIST_정산.정산금액 <> -1 Then
                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.정산금액).ForeColor = colorRed
                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.정산금액).BackColor = colorWhite

                                End If

                            Else
                                nFoundCnt += 1
                                spread.ActiveSheet.Cells(rowXL, nY).ForeColor = colorTrans
                                spread.ActiveSheet.Cells(rowXL, nY).BackColor = colorBlack

                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.상품번호).ForeColor = colorTrans
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.상품번호).BackColor = colorBlack

                                If COL_LIST_정산.송금액 <> -1 Then
                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.송금액).ForeColor = colorTrans
                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.송금액).BackColor = colorBlack

                                ElseIf COL_LIST_정산.정산금액 <> -1 Then
                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.정산금액).ForeColor = colorTrans
                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.정산금액).BackColor = colorBlack

                                End If

                            End If

                        ' 옥션 settles each record by order number and remittance. A record takes
                        ' one row, or two rows in the 주문번호2 layout.
                        Case cls오픈마켓종류.옥션_명칭
                            'No	
                            '구분	
                            '물품번호	
                            '판매자ID	
                            '입금수단	
                            '주문번호	
                            '배송출고일	
                            '배송번호	
                            '구매자명	
                            '수령인명	
                            '배송타입	
                            '배송방법	
                            '원결제금액	
                            '배송비	
                            '할인및추가금액	
                            '거래총금액	
                            '수수료율	
                            '수수료	
                            '부가세[-]	
                            '송금액	
                            'END

                            str정산구분 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.구분).Text)
                            str물품번호 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.물품번호).Text)

                            ' With a 주문번호 column, the key is on the same row. Otherwise it is read
                            ' from the 주문번호2 column of the next row.
                            If COL_LIST_정산.주문번호 <> -1 Then
                                str주문번호 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.주문번호).Text)

                            ElseIf COL_LIST_정산.주문번호2 <> -1 Then
                                ' Stops when the pair would reach the appended blank row at
                                ' nTotalRow, so both rows of a record must lie inside the loaded
                                ' data.
                                If rowXL + 1 >= nTotalRow Then
                                    Exit For
                                End If
                                str주문번호 = Trim(.ActiveSheet.Cells(rowXL + 1, COL_LIST_정산.주문번호2).Text)
                                ' The first character of the second-row value is dropped, so
                                ' "X1234" becomes "1234".
                                str주문번호 = Mid(str주문번호, 2)

                            End If

                            If str주문번호 = "" Then
                                Exit For
                            End If

                            nTotalCnt += 1

                            ' The remittance is read from the record's first row with "원" removed.
                            str송금액 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.송금액).Text).Replace("원", "")

                            b셀검증 = False
                            With t_spread.ActiveSheet
                                For rowT_spread As Integer = 0 To .RowCount - 1
                                    If Trim(.Cells(rowT_spread, COL_입금예정액).Text) = "" Then
                                        ' The part cls공통.getSplitValue returns for index 1 of 거래처
                                        ' must be the 옥션 code, and 비고 must contain the order
                                        ' number.
                                        If cls공통.getSplitValue(.Cells(rowT_spread, COL_거래처).Text, 1) = cls작업환경.옥션_거래처코드 And _
                                            InStr(Trim(.Cells(rowT_spread, COL_비고).Text), str주문번호) <> 0 Then
                                            '현재행의 금액
                                            d카드매출액 = CDbl(checknull(.Cells(rowT_spread, COL_카드매출액).Text, "D"))
                                            d입금예정액 = CDbl(checknull(str송금액, "D"))
                                            ' The fee is the sale minus the remittance. 운반비 is set
                                            ' to an empty string.
                                            d예정수수료 = d카드매출액 - d입금예정액

                                            .Cells(rowT_spread, COL_입금여부).Formula = "True"
                                            .Cells(rowT_spread, COL_입금예정액).Text = format_internal(d입금예정액)
                                            .Cells(rowT_spread, COL_예정수수료).Text = format_internal(d예정수수료)
                                            .Cells(rowT_spread, COL_운반비).Text = ""

                                            b셀검증 = True

                                            Exit For
                                        End If
                                    End If
                                Next rowT_spread
                            End With

                            ' In the two-row layout the key cell colored is on the second row, and
                            ' the other cells are on the first.
                            If b셀검증 = False Then
                                nNotFoundCnt += 1
                                If COL_LIST_정산.주문번호 <> -1 Then
                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.주문번호).ForeColor = colorRed
                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.주문번호).BackColor = colorWhite

                                ElseIf COL_LIST_정산.주문번호2 <> -1 Then
                                    spread.ActiveSheet.Cells(rowXL + 1, COL_LIST_정산.주문번호2).ForeColor = colorRed
                                    spread.ActiveSheet.Cells(rowXL + 1, COL_LIST_정산.주문번호2).BackColor = colorWhite

                                End If
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.물품번호).ForeColor = colorRed
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.물품번호).BackColor = colorWhite

                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.송금액).ForeColor = colorRed
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.송금액).BackColor = colorWhite

                            Else
                                nFoundCnt += 1
                                If COL_LIST_정산.주문번호 <> -1 Then
                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.주문번호).ForeColor = colorTrans
                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.주문번호).BackColor = colorBlack

                                ElseIf COL_LIST_정산.주문번호2 <> -1 Then
                                    spread.ActiveSheet.Cells(rowXL + 1, COL_LIST_정산.주문번호2).ForeColor = colorTrans
                                    spread.ActiveSheet.Cells(rowXL + 1, COL_LIST_정산.주문번호2).BackColor = colorBlack

                                End If
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.물품번호).ForeColor = colorTrans
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.물품번호).BackColor = colorBlack

                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.송금액).ForeColor = colorTrans
                                spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.송금액).BackColor = colorBlack

                            End If

                            If COL_LIST_정산.주문번호2 <> -1 Then
                                ' Raising the loop variable here, together with the For step,
                                ' moves past the record's second row. VB.NET lets the body change
                                ' the counter.
                                rowXL += 1
                            End If

                        ' 11번가 groups rows by 주문번호. Whether shipping is split out depends on the
                        ' 배송비분리 setting.
                        Case cls오픈마켓종류.십일번가_명칭
                            '주문번호	
                            '매출일자	
                            '판매사이트	
                            '상품번호	
                            '상품명	
                            '매출구분	
                            '상품금액	
                            '정산선결제배송비	
                            '삭감금액	
                            '수수료	
                            '기타조정	
                            '정산금액	
                            '수수료율	
                            '공제수수료	
                            '공제적립금	
                            '수수료결제	
                            '송금액	
                            '송금일자	
                            '수취인명

                            str주문번호 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.주문번호).Text)

                            ' A blank key with no open group ends the scan. With an open group,
                            ' the blank row closes it.
                            If d건별정산금액합 = 0 And str주문번호 = "" Then
                                Exit For
                            End If

                            d건별정산금액 = 0
                            d정산선결제배송비 = 0

                            If str주문번호 <> "" Then
                                str송금액 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.송금액).Text)
                                str정산선결제배송비 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.정산선결제배송비).Text).Replace("원", "")

                                d정산선결제배송비 = CDbl(checknull(str정산선결제배송비, "D"))
                                ' With 배송비분리 on, 정산선결제배송비 is removed from 송금액 and later written to
                                ' 운반비. With it off, the whole 송금액 counts. 송금액 33000 with shipping
                                ' 3000 adds 30000 when on and 33000 when off.
                                If g_작업환경.오픈마켓일괄입금_11번가_배송비분리 = True Then
                                    d건별정산금액 = CDbl(checknull(str송금액, "D")) - d정산선결제배송비
                                Else
                                    d건별정산금액 = CDbl(checknull(str송금액, "D"))
                                End If
                            End If

                            If rowSheet마감 = -1 Then rowSheet마감 = rowXL

                            ' A key change closes the previous group once that group had a key.
                            If strPrev주문번호 <> "" And str주문번호 <> strPrev주문번호 Then                           '전라인 마감

                                'Excel 마감  : 입금마감
                                'DB 입금마감 : 전라인 마감

                                str주문순번 = Trim(.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.주문순번).Text)
                                str배송번호 = Trim(.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.배송번호).Text)
                                str송금액 = Trim(.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.송금액).Text)
                                str정산선결제배송비 = Trim(.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.정산선결제배송비).Text).Replace("원", "")

                                b셀검증 = False
                                b더바인드Update = False
                                With t_spread.ActiveSheet

                                    ' The count pass accepts unpaid rows with the 11번가 거래처 code
                                    ' and the closing key in 비고. Two or more such rows make the
                                    ' group split over them.
                                    nTCnt = 0

                                    '십일번가
                                    For rowT_spread As Integer = 0 To .RowCount - 1
                                        If Trim(.Cells(rowT_spread, COL_입금예정액).Text) = "" Then
                                            If cls공통.getSplitValue(.Cells(rowT_spread, COL_거래처).Text, 1) = cls작업환경.십일번가_거래처코드 And _
                                                InStr(Trim(.Cells(rowT_spread, COL_비고).Text), strPrev주문번호) <> 0 Then
                                                nTCnt += 1
                                            End If
                                        End If
                                    Next rowT_spread

                                    For rowT_spread As Integer = 0 To .RowCount - 1
                                        If Trim(.Cells(rowT_spread, COL_입금예정액).Text) = "" Then
                                            If d건별정산금액합 <= 0 Then
                                                Exit For
                                            End If

                                            '현재행의 금액
                                            d카드매출액 = CDbl(checknull(.Cells(rowT_spread, COL_카드매출액).Text, "D"))

                                            If cls공통.getSplitValue(.Cells(rowT_spread, COL_거래처).Text, 1) = cls작업환경.십일번가_거래처코드 And _
                                                InStr(Trim(.Cells(rowT_spread, COL_비고).Text), strPrev주문번호) <> 0 Then
                                                b더바인드Update = True

                                                ' Each candidate takes at most its own sale while
                                                ' several exist, and the remainder carries on to the
                                                ' next one. A single candidate takes the whole sum.
                                                If nTCnt >= 2 Then
                                                    If d건별정산금액합 > d카드매출액 Then
                                                        d입금예정액 = d카드매출액
                                                    Else
                                                        d입금예정액 = d건별정산금액합
                                                    End If

                                                    d건별정산금액합 = d건별정산금액합 - d입금예정액
                                                Else

                                                    d입금예정액 = d건별정산금액합
                                                    d건별정산금액합 = 0
                                                End If

                                                d운반비 = d정산선결제배송비합
                                                d정산선결제배송비합 = 0
                                                d예정수수료 = d카드매출액 - d입금예정액

                                                '기존내역에 업데이트
                                                .Cells(rowT_spread, COL_입금여부).Formula = "True"
                                                .Cells(rowT_spread, COL_입금예정액).Text = format_internal(d입금예정액)
                                                .Cells(rowT_spread, COL_예정수수료).Text = format_internal(d예정수수료)

                                                ' 운반비 is written only with 배송비분리 on, but the
                                                ' shipping sum is cleared at the first match either
                                                ' way.
                                                If g_작업환경.오픈마켓일괄입금_11번가_배송비분리 = True Then
                                                    .Cells(rowT_spread, COL_운반비).Text = format_internal(d운반비)
                                                End If
                                                b셀검증 = True

                                                spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.주문번호).ForeColor = colorYellow
                                                spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.주문번호).BackColor = colorBlue

                                                spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.송금액).ForeColor = colorYellow
                                                spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.송금액).BackColor = colorBlue

                                                spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.정산선결제배송비).ForeColor = colorYellow
                                                spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.정산선결제배송비).BackColor = colorBlue

                                            End If
                                        End If
                                    Next rowT_spread

                                End With

                                ' The counters move by the group's row count, and the colors go on
                                ' rowSheet마감.
                                If b셀검증 = False Then
                                    nNotFoundCnt += nFirstRow

                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.주문번호).ForeColor = colorRed
                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.주문번호).BackColor = colorWhite

                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.송금액).ForeColor = colorRed
                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.송금액).BackColor = colorWhite

                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.정산선결제배송비).ForeColor = colorRed
                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.정산선결제배송비).BackColor = colorWhite

                                Else
                                    nFoundCnt += nFirstRow
                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.주문번호).ForeColor = colorTrans
                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.주문번호).BackColor = colorBlack

                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.송금액).ForeColor = colorTrans
                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.송금액).BackColor = colorBlack

                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.정산선결제배송비).ForeColor = colorTrans
                                    spread.ActiveSheet.Cells(rowSheet마감, COL_LIST_정산.정산선결제배송비).BackColor = colorBlack

                                End If

                                ' Starts the next group at the current row, before its own amounts
                                ' are added.
                                d건별정산금액합 = 0
                                d정산선결제배송비합 = 0
                                rowSheet마감 = rowXL
                                nFirstRow = 0
                            End If

                            If str주문번호 <> "" Then
                                nTotalCnt += 1
                                nFirstRow += 1

                                d건별정산금액합 += d건별정산금액
                                d정산선결제배송비합 += d정산선결제배송비
                            End If

                            strPrev주문번호 = str주문번호


                        ' 인터파크 settles each 주문클레임번호, but accepts a sales row only when the paid
                        ' amount is close enough to the sale.
                        Case cls오픈마켓종류.인터파크_명칭
                            '정산서

                            '거래일자	
                            '거래시간	
                            '구매자ID	
                            '수령인명	
                            '주문일시	
                            '주문번호	
                            '주문수량	
                            '주문금액	
                            '장바구니 할인금액	
                            '쿠폰 할인금액	
                            '마켓 즉시 할인금액	
                            '(A)주문금액 합계	
                            '(B)배송비	
                            '(C)주문취소금액	
                            '(D)쿠폰환불금액	
                            '(E)사후금액	
                            '부가세 환급금액	
                            '(A+B-C-D-E)지불금액	
                            'END
                            str정산구분 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.구분).Text)

                            ' The summary row is neither counted nor matched, and it does not stop
                            ' the scan.
                            If str정산구분 = "합계" Then
                                '제외
                            Else
                                str취소구분 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.취소구분).Text)
                                str생성유형 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.생성유형).Text)
                                str주문클레임번호 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.주문클레임번호).Text)


                                ' A blank 주문클레임번호 ends the data.
                                If str주문클레임번호 = "" Then
                                    Exit For
                                End If

                                nTotalCnt += 1

                                str상품번호 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.상품번호).Text)
                                str지불금액 = Trim(.ActiveSheet.Cells(rowXL, COL_LIST_정산.지불금액).Text).Replace("원", "")

                                ' 지불금액, with "원" removed, is compared with each candidate sale and
                                ' becomes the deposit when accepted.
                                d지불금액 = CDbl(checknull(str지불금액, "D"))

                                b셀검증 = False
                                With t_spread.ActiveSheet
                                    For rowT_spread As Integer = 0 To .RowCount - 1
                                        ' 카드매출액 is read for every unpaid row before the 거래처 and 비고
                                        ' tests.
                                        If Trim(.Cells(rowT_spread, COL_입금예정액).Text) = "" Then
                                            '현재행의 금액
                                            d카드매출액 = CDbl(checknull(.Cells(rowT_spread, COL_카드매출액).Text, "D"))

                                            ' The part cls공통.getSplitValue returns for index 1 of
                                            ' 거래처 must be the 인터파크 code, and 비고 must contain the
                                            ' claim number.
                                            If cls공통.getSplitValue(.Cells(rowT_spread, COL_거래처).Text, 1) = cls작업환경.인터파크_거래처코드 And _
                                                InStr(Trim(.Cells(rowT_spread, COL_비고).Text), str주문클레임번호) <> 0 Then
                                                b더바인드Update = True

                                                ' |sale − paid| must not exceed sale × 입금차액율 / 100.
                                                ' With a 50000 sale and a rate of 10 the limit is
                                                ' 5000, so a payment of 46000 is accepted with a
                                                ' 4000 fee and 44000 is not.
                                                If Math.Abs(d카드매출액 - d지불금액) <= d카드매출액 * g_작업환경.오픈마켓일괄입금_입금차액율 / 100 Then

                                                    d입금예정액 = CDbl(checknull(str지불금액, "D"))
                                                    d예정수수료 = d카드매출액 - d입금예정액

                                                    '기존내역에 업데이트
                                                    .Cells(rowT_spread, COL_입금여부).Formula = "True"
                                                    .Cells(rowT_spread, COL_입금예정액).Text = format_internal(d입금예정액)
                                                    .Cells(rowT_spread, COL_예정수수료).Text = format_internal(d예정수수료)
                                                    .Cells(rowT_spread, COL_운반비).Text = ""
                                                    b셀검증 = True

                                                    Exit For
                                                Else
                                                    ' A candidate outside the tolerance is marked and
                                                    ' the search goes on with later sales rows. These
                                                    ' marks are overwritten by the found or not-found
                                                    ' colors below.
                                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.주문클레임번호).ForeColor = colorYellow
                                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.주문클레임번호).BackColor = colorBlue

                                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.상품번호).ForeColor = colorYellow
                                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.상품번호).BackColor = colorBlue

                                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.지불금액).ForeColor = colorYellow
                                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.지불금액).BackColor = colorBlue
                                                End If
                                            End If
                                        End If
                                    Next rowT_spread
                                End With

                                ' The row counts once, and its claim number, 상품번호 and 지불금액 cells
                                ' are colored.
                                If b셀검증 = False Then
                                    nNotFoundCnt += 1


                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.주문클레임번호).ForeColor = colorRed
                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.주문클레임번호).BackColor = colorWhite

                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.상품번호).ForeColor = colorRed
                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.상품번호).BackColor = colorWhite

                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.지불금액).ForeColor = colorRed
                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.지불금액).BackColor = colorWhite

                                Else
                                    nFoundCnt += 1

                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.주문클레임번호).ForeColor = colorTrans
                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.주문클레임번호).BackColor = colorBlack

                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.상품번호).ForeColor = colorTrans
                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.상품번호).BackColor = colorBlack

                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.지불금액).ForeColor = colorTrans
                                    spread.ActiveSheet.Cells(rowXL, COL_LIST_정산.지불금액).BackColor = colorBlack

                                End If

                            End If

                    End Select
                Next rowXL

                ' Reached whether the scan ended by Exit For on a blank key or by passing the last
                ' row.
                bReturn = True

            End With

        Catch ex As Exception
            ' The cursor is restored here because the Throw skips FunctionEnd. On this path
            ' dlgStat is not hidden and no value is returned.
            spread.Cursor = Cursors.Default
            ' Matches the Korean runtime message for a file held open by another process, and
            ' replaces it with a request to close the Excel file.
            If InStr(ex.ToString, "파일은 다른 프로세스에서 사용 중이므로 프로세스에서 액세스할 수 없습니다") <> 0 Then
                Throw New Exception("엑셀 파일이 열려 있습니다." & vbCrLf & "엑셀 파일을 닫고 작업을 진행하십시오.")
            Else
                ' Any other error is rethrown as a plain Exception whose message holds the full
                ' text of the original, stack trace included.
                Throw New Exception(ex.ToString)
            End If

        End Try

' Common exit for the early failures reached by GoTo and for the normal end of the scan.
FunctionEnd:  '### <function name="importHTML_정산" desc="정산된 내역을 가져온다" ret="True=처리됨, False=Error" >

        spread.Cursor = Cursors.Default

        ' Hides the form the caller passed as dlgStat before returning the result.
        dlgStat.Visible = False

        Return bReturn

    End Function

End Class
