' Moves a voucher between the dialog's controls and the shared m_전표 object. getDialogItems reads
' the controls into m_전표 before a save, and setDialogItems loads m_전표 by its number and writes its
' fields back into the controls. Combo boxes hold display text joined with "=", so reading splits
' that text with cls공통.getSplitValue and writing rebuilds it as name=code. setDialog외상잔액 and
' set계좌잔액 fill the balance read-outs, the two enable methods toggle groups of controls, and
' getValueRowSpread매입매출장 copies one grid row into m_매입매출장. assign신규전표번호 decides whether a new
' voucher number is fetched now, then shows it.
Partial Public Class PurchaseSalesVoucherForm2
    Inherits System.Windows.Forms.Form

    Private Sub getDialogItems()
        Dim arr계좌번호() As String
        Dim str계좌번호 As String
        Dim str거래처코드 As String

        m_전표.거래일자 = dt거래일자.Value.Date
        m_전표.전표번호 = cls공통.checknull(ed전표번호.Text, "N")
        m_전표.전표종류 = ucb전표종류.Value
        m_전표.전표종류명 = ucb전표종류.Text
        m_전표.전표보조종류 = "1"
        ' m_str전표종류 is read later by setDialog외상잔액 to decide which credit balance to show.
        m_str전표종류 = m_전표.전표종류

        ' Only on an add are the previous, related and last-modified links reset to DateTime's
        ' minimum date, zero and empty text, so a new voucher carries no references; other
        ' operations keep the values already loaded in m_전표.
        If m_str작업종류 = DatabaseManager.cls작업종류.추가 Then
            With m_전표
                .이전거래일자 = DateTime.Parse("0001-01-01")
                .이전전표번호 = 0
                .이전전표종류 = ""
                .관련일자 = DateTime.Parse("0001-01-01")
                .관련전표번호 = 0
                .관련전표종류 = ""
                .최종수정일자 = DateTime.Parse("0001-01-01")
                .최종수정자 = ""
            End With
        End If

        ' setDialogItems writes these combos as name & "=" & code, so index 1 of the split text
        ' goes into the code field and index 0 into the name field.
        m_전표.거래처코드 = cls공통.getSplitValue(Trim(cb거래처코드.Text), 1)
        m_전표.거래처명 = cls공통.getSplitValue(Trim(cb거래처코드.Text), 0)
        m_전표.창고번호 = cls공통.getSplitValue(cb창고번호.Text, 1)
        m_전표.창고번호2 = cls공통.getSplitValue(cb창고번호2.Text, 1)
        m_전표.고객담당자 = cb영업담당자.Text
        m_전표.상대계정금액 = 0
        ' The account pair depends on the voucher kind: purchases and the stock kinds post to 상품,
        ' the sales kinds to 상품매출, 자체소모 copies the counter-account chosen in cb상대계정코드, and any
        ' other kind leaves both empty.
        Select Case m_전표.전표종류
            Case cls전표종류.매입
                m_전표.계정코드 = cls계정코드.상품
                m_전표.계정명 = cls계정명.상품
            Case cls전표종류.매출, cls전표종류.AS선출고
                m_전표.계정코드 = cls계정코드.상품매출
                m_전표.계정명 = cls계정명.상품매출
                m_전표.상대계정코드 = cls공통.getSplitValue(Trim(cb상대계정코드.Text), 1)
                m_전표.상대계정명 = cls공통.getSplitValue(Trim(cb상대계정코드.Text), 0)
                ' For sales, the counter-account amount equals the freight only when a
                ' counter-account is chosen; otherwise it stays at the 0 set above. For example,
                ' freight 3000 with a counter-account gives 상대계정금액 3000.
                If m_전표.상대계정코드 <> "" Then
                    m_전표.운반비 = cls공통.checknull(Trim(ed운반비.Text), "D")
                    m_전표.상대계정금액 = m_전표.운반비
                End If
            Case cls전표종류.자체소모
                m_전표.상대계정코드 = cls공통.getSplitValue(Trim(cb상대계정코드.Text), 1)
                m_전표.상대계정명 = cls공통.getSplitValue(Trim(cb상대계정코드.Text), 0)
                m_전표.계정코드 = m_전표.상대계정코드
                m_전표.계정명 = m_전표.상대계정명
            Case cls전표종류.재고조정, cls전표종류.재고이동, cls전표종류.정상품전환, cls전표종류.AS교체
                m_전표.계정코드 = cls계정코드.상품
                m_전표.계정명 = cls계정명.상품
            Case Else
                m_전표.계정코드 = ""
                m_전표.계정명 = ""
        End Select

        m_전표.공급가액 = cls공통.checknull(Trim(ed공급가액.Text), "D")
        m_전표.부가세 = cls공통.checknull(Trim(ed부가세.Text), "D")
        ' The stored VAT rate is the working-environment rate when the box is checked and 0
        ' otherwise; setDialogItems depends on this because it re-checks the box whenever 부가세율 is
        ' non-zero.
        If chk부가세계산.Checked Then
            m_전표.부가세율 = g_작업환경.d부가세율
        Else
            m_전표.부가세율 = 0
        End If
        m_전표.합계금액 = cls공통.checknull(Trim(ed합계금액.Text), "D")
        m_전표.운반비부담 = cls공통.getSplitValue(Trim(cb운반비부담.Text), 1)
        m_전표.운반비 = cls공통.checknull(Trim(ed운반비.Text), "D")
        m_전표.외상금액 = cls공통.checknull(Trim(ed외상금액.Text), "D")
        m_전표.현금금액 = cls공통.checknull(Trim(ed현금금액.Text), "D")
        m_전표.은행금액 = cls공통.checknull(Trim(ed은행금액.Text), "D")

        ' The account fields are cleared first, so a blank or malformed account text leaves them
        ' empty instead of keeping loaded values.
        m_전표.계좌번호 = ""
        m_전표.계좌명 = ""
        m_전표.은행명 = ""

        str계좌번호 = Trim(cb계좌번호.Text)
        If str계좌번호 <> "" Then
            ' The combo text has the form account=name=bank, the same form setDialogItems writes;
            ' with fewer than three parts (UBound below 2) nothing is assigned.
            arr계좌번호 = str계좌번호.Split("="c)
            If UBound(arr계좌번호) >= 2 Then
                m_전표.계좌번호 = arr계좌번호(0)
                m_전표.계좌명 = arr계좌번호(1)
                m_전표.은행명 = arr계좌번호(2)
            End If
        End If

        m_전표.카드거래종류 = cls카드거래종류.거래
        m_전표.카드금액 = cls공통.checknull(Trim(ed카드금액.Text), "D")

        ' str거래처코드 is reused here to hold the card combo text, from which cls카드번호 takes the
        ' division, number and name.
        str거래처코드 = Trim(cb카드번호.Text)
        m_전표.카드구분 = cls카드번호.get카드구분(str거래처코드)
        m_전표.카드번호 = cls카드번호.get카드번호(str거래처코드)
        m_전표.카드명 = cls카드번호.get카드명(str거래처코드)

        m_전표.카드수수료율 = cls공통.checknull(lb카드수수료율.Text, "D")
        m_전표.카드수수료 = cls공통.checknull(lb카드수수료.Text, "D")

        m_전표.어음금액 = cls공통.checknull(Trim(ed어음금액.Text), "D")
        m_전표.어음번호 = Trim(ed어음번호.Text)

        m_전표.적요 = Trim(ed적요.Text)
        m_전표.비고 = Trim(ed비고.Text)
        m_전표.내부전달사항 = Trim(ed내부전달사항.Text)

        m_전표.폐기여부 = "N"

        ' 미처리여부 is stored as the text "1" or "0", the same codes setDialogItems tests when it
        ' restores chk미처리.
        m_전표.미처리여부 = "0"
        If chk미처리.Checked Then
            m_전표.미처리여부 = "1"
        End If

        '2014.08.22
        m_전표.카드사코드 = ""
        ' With a card number, the card company code is the customer code itself when the customer
        ' is one of the listed cls작업환경 codes. Otherwise a customer named by card division, number
        ' and name concatenated is looked up and created through write거래처마스터레코드 if it is absent,
        ' and m_거래처.거래처코드 is then used.
        If m_전표.카드번호 <> "" Then
            str거래처코드 = m_전표.거래처코드
            Select Case str거래처코드
                Case cls작업환경.옥션_거래처코드, cls작업환경.옥션2_거래처코드, cls작업환경.옥션3_거래처코드 _
                    , cls작업환경.G마켓_거래처코드, cls작업환경.G마켓2_거래처코드, cls작업환경.G마켓3_거래처코드 _
                    , cls작업환경.십일번가_거래처코드, cls작업환경.십일번가2_거래처코드, cls작업환경.십일번가3_거래처코드 _
                    , cls작업환경.인터파크_거래처코드, cls작업환경.인터파크2_거래처코드, cls작업환경.인터파크3_거래처코드 _
                    , cls작업환경.다음_거래처코드, cls작업환경.싸이마켓_거래처코드 _
                    , cls작업환경.엠플_거래처코드, cls작업환경.인팍오픈_거래처코드, cls작업환경.미니샵_거래처코드, cls작업환경.샵N_거래처코드 _
                     , cls작업환경.롯데닷컴_거래처코드, cls작업환경.GS홈쇼핑_거래처코드, cls작업환경.위메이크프라이스_거래처코드, cls작업환경.쿠팡_거래처코드, cls작업환경.티켓몬스터_거래처코드 _
                     , cls작업환경.스토어팜_거래처코드, cls작업환경.그루폰_거래처코드
                    m_전표.카드사코드 = m_전표.거래처코드
                Case Else
                    m_거래처.initAll()
                    m_거래처.거래처명 = m_전표.카드구분 & m_전표.카드번호 & m_전표.카드명
                    If Not m_거래처.exist거래처명(m_거래처.거래처명) Then
                        Call m_거래처.write거래처마스터레코드(m_거래처, DatabaseManager.cls작업종류.추가, False)
                    End If
                    m_전표.카드사코드 = m_거래처.거래처코드
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Shows the customer's outstanding credit in ed외상잔액 and returns True on every path. During an
    ''' automatic save (m_b자동저장) it does nothing, and the box is blank when the code is empty or the
    ''' ledger lookup fails.
    ''' </summary>
    Private Function setDialog외상잔액(거래처코드 As String) As Boolean
        Dim mstr외상잔액 As String
        Dim md외상잔액 As Double
        Dim 매입외상금액, 매출외상금액, 기타외상금액 As Double

        If m_b자동저장 Then
            Return True
        End If

        mstr외상잔액 = ""
        If 거래처코드 <> "" Then
            If m_거래처원장.get거래처외상잔액(거래처코드, 매입외상금액, 매출외상금액, 기타외상금액) Then
                ' With the netting option, purchase credit is subtracted from sales credit, so
                ' sales 500,000 and purchases 200,000 show 300,000. Without it only one side is
                ' shown: purchase credit for 매입 and sales credit for any other kind.
                If g_작업환경.거래처외상잔액_b상계후잔액표시여부 Then
                    md외상잔액 = 매출외상금액 - 매입외상금액
                Else
                    Select Case m_str전표종류
                        Case cls전표종류.매입
                            md외상잔액 = 매입외상금액
                        Case Else
                            md외상잔액 = 매출외상금액
                    End Select
                End If
                mstr외상잔액 = cls작업환경.format_internal(md외상잔액)
            End If
        End If

        ed외상잔액.Text = mstr외상잔액

        Return True
    End Function

    ''' <summary>
    ''' Appends the account's aggregated balance as of the given date to the existing lb은행명 text,
    ''' after an "=" and followed by a won suffix; it appends rather than replacing the label text.
    ''' </summary>
    Private Sub set계좌잔액(ByVal dt기준일자 As DateTime, ByVal str계좌번호 As String)
        Dim d잔액 As Double = 0.0

        Call m_계좌내역.get집계잔액(str계좌번호, dt기준일자, d잔액, True)
        lb은행명.Text = lb은행명.Text & "=" & cls작업환경.format_internal(d잔액) & "원"
    End Sub

    ''' <summary>
    ''' Loads the voucher whose number is in m_전표 and fills the dialog from it. It returns False
    ''' with the dialog reset when no number is set, False when the record is not found, and False
    ''' after a message box on any exception.
    ''' </summary>
    Private Function setDialogItems() As Boolean
        Dim mcls계산서 As cls계산서발행대장

        setDialogItems = True

        If m_전표.전표번호 = 0 Then
            Call resetDialogItems()
            MsgBox("2120-매입/매출전표: setDialogItems(): 전표번호가 지정되지 않았습니다.", MsgBoxStyle.Information)
            Return False
        End If

        Try
            If Not m_전표.get전표레코드(m_전표) Then
                Return False
            End If

            '매입계산서가 등록되어 있다.
            If m_전표.전표종류 = cls전표종류.매입 Then
                ' For purchases only, 매입계산서등록여부 is set when an invoice register row exists for the
                ' voucher's date and number; it is not cleared here, so otherwise it keeps
                ' whatever get전표레코드 left.
                mcls계산서 = New cls계산서발행대장("")
                '계산서 발행
                If mcls계산서.exist레코드BY전표번호(m_전표.거래일자, m_전표.전표번호) Then
                    m_전표.매입계산서등록여부 = True
                End If
            End If

            Call set제목()
            dt거래일자.Value = m_전표.거래일자
            ed전표번호.Text = CStr(m_전표.전표번호)

            ucb전표종류.Text = m_전표.전표종류명
            ucb전표종류.Value = m_전표.전표종류

            cb거래처코드.Text = m_전표.거래처명 & "=" & m_전표.거래처코드
            m_str전표종류 = m_전표.전표종류

            ' This needs m_str전표종류 assigned just above, because the balance side is chosen from
            ' it.
            setDialog외상잔액(m_전표.거래처코드)

            '창고번호
            cb창고번호.Text = m_전표.창고명 & "=" & CStr(m_전표.창고번호)
            cb창고번호2.Text = m_전표.창고명2 & "=" & CStr(m_전표.창고번호2)

            If m_전표.부가세율 <> 0 Then
                chk부가세계산.Checked = True
            Else
                chk부가세계산.Checked = False
            End If
            ' Grid columns 13 and 14, which getValueRowSpread매입매출장 reads as supply price and VAT,
            ' are visible only when VAT is calculated, and the VAT box is read-only otherwise.
            With spread매입매출장.ActiveSheet
                .Columns(13).Visible = chk부가세계산.Checked
                .Columns(14).Visible = chk부가세계산.Checked
            End With
            ed부가세.ReadOnly = Not chk부가세계산.Checked

            ed공급가액.Text = cls작업환경.format_internal(m_전표.공급가액)
            ed부가세.Text = cls작업환경.format_internal(m_전표.부가세)
            ed합계금액.Text = cls작업환경.format_internal(m_전표.합계금액)
            cb운반비부담.Text = cls운반비부담.get명칭(m_전표.운반비부담) & "=" & m_전표.운반비부담
            ed운반비.Text = cls작업환경.format_internal(m_전표.운반비)
            ed외상금액.Text = cls작업환경.format_internal(m_전표.외상금액)
            ed현금금액.Text = cls작업환경.format_internal(m_전표.현금금액)
            ed은행금액.Text = cls작업환경.format_internal(m_전표.은행금액)
            ' The account text and balance appear only when there is both a bank amount and an
            ' account number; otherwise both are blanked.
            If m_전표.은행금액 <> 0 And m_전표.계좌번호 <> "" Then
                cb계좌번호.Text = m_전표.계좌번호 & "=" & m_전표.계좌명 & "=" & m_전표.은행명
                '은행거래처의 잔액을 구한다.
                Call set계좌잔액(m_전표.거래일자, m_전표.계좌번호)
            Else
                cb계좌번호.Text = ""
                lb은행명.Text = ""
            End If

            ' The card master is fetched by division and number so its fee rate and flat fee can
            ' fill the labels below, which getDialogItems later reads back into 카드수수료율 and 카드수수료.
            m_신용카드.카드구분 = m_전표.카드구분
            m_신용카드.카드번호 = m_전표.카드번호
            m_신용카드.get신용카드레코드()

            ed카드금액.Text = cls작업환경.format_internal(m_전표.카드금액)
            If m_전표.카드번호 <> "" Then
                cb카드번호.Text = m_전표.카드구분 & "=" & m_전표.카드번호 & "=" & m_전표.카드명 & "=" & m_전표.카드은행명
                lb카드은행명.Text = m_전표.카드은행명
                lb카드수수료율.Text = CStr(m_신용카드.카드수수료율)
                lb카드수수료.Text = CStr(m_신용카드.정액수수료)
            Else
                cb카드번호.Text = ""
                lb카드은행명.Text = ""
                lb카드수수료율.Text = ""
                lb카드수수료.Text = ""
            End If

            ed어음금액.Text = cls작업환경.format_internal(m_전표.어음금액)
            ed어음번호.Text = m_전표.어음번호
            ed적요.Text = m_전표.적요
            ed비고.Text = m_전표.비고
            ed내부전달사항.Text = m_전표.내부전달사항

            chk폐기여부.Checked = False
            If m_전표.폐기여부 = "Y" Then
                chk폐기여부.Checked = True
            End If

            chk미처리.Checked = False
            If m_전표.미처리여부 = "1" Then chk미처리.Checked = True

            ' When the voucher has no sales person, it falls back to m_str고객담당자.
            If Not m_전표.고객담당자 = "" Then
            Else
                m_전표.고객담당자 = m_str고객담당자
            End If
            cb영업담당자.Text = m_전표.고객담당자

            chk매입세금계산서수령여부.Checked = m_전표.매입계산서등록여부
            cb상대계정코드.Text = m_전표.상대계정명 & "=" & m_전표.상대계정코드

            ' In credit-processing mode the whole amount moves to credit as total plus freight, so
            ' 110,000 plus 5,000 shows 115,000. The cash, bank, card and counter-account inputs
            ' are cleared.
            If m_b외상처리 Then
                ed외상금액.Text = cls작업환경.format_internal(m_전표.합계금액 + m_전표.운반비)
                ed현금금액.Text = ""
                ed은행금액.Text = ""
                ed카드금액.Text = ""
                cb계좌번호.Text = ""
                lb은행명.Text = ""
                cb카드번호.Text = ""
                lb카드은행명.Text = ""
                lb카드수수료율.Text = ""
                lb카드수수료.Text = ""
                cb상대계정코드.Text = ""
                m_전표.상대계정금액 = 0
            End If
        Catch ex As Exception
            setDialogItems = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Function

    Private Sub enableDialogItems(ByVal bVal As Boolean)
        Try
            btn저장후계속.Enabled = bVal
            btn저장후닫기.Enabled = bVal
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the payment, freight, VAT, profit and memo inputs as one group; the date, voucher
    ''' kind and customer controls are not touched.
    ''' </summary>
    Private Sub enableDialogItems2(ByVal bVal As Boolean)
        chk부가세계산.Enabled = bVal
        cb운반비부담.Enabled = bVal
        ed운반비.Enabled = bVal
        ed외상금액.Enabled = bVal
        ed현금금액.Enabled = bVal
        ed은행금액.Enabled = bVal
        cb계좌번호.Enabled = bVal
        ed카드금액.Enabled = bVal
        cb카드번호.Enabled = bVal
        ed어음금액.Enabled = bVal
        ed매출손익.Enabled = bVal
        ed매출손익2.Enabled = bVal
        ed매출손익3.Enabled = bVal

        ed내부전달사항.Enabled = bVal
        cb영업담당자.Enabled = bVal
        chk매입세금계산서수령여부.Enabled = bVal
    End Sub

    ''' <summary>
    ''' Copies one grid row into m_매입매출장 by fixed column: columns 1 to 7 are product text, 8 is
    ''' current stock, 9 is purchase price, 10 and 11 are quantity and unit price, and 13 to 15 are
    ''' supply price, VAT and total. It returns False for an empty grid or on an exception, and True
    ''' with an empty 상품코드 when column 4 is blank, so callers can tell an empty row from a failure.
    ''' </summary>
    Private Function getValueRowSpread매입매출장(ByVal row As Integer) As Boolean
        Try
            getValueRowSpread매입매출장 = False
            If spread매입매출장.ActiveSheet.RowCount <= 0 Then
                Exit Function
            End If
            If Trim(spread매입매출장.ActiveSheet.Cells(row, 4).Text) = "" Then
                m_매입매출장.상품코드 = ""
                getValueRowSpread매입매출장 = True
                Exit Function
            End If

            With spread매입매출장.ActiveSheet
                m_매입매출장.상품코드 = .Cells(row, 4).Text
                m_매입매출장.상품마스터.상품코드 = m_매입매출장.상품코드
                m_매입매출장.상품마스터.상품분류코드 = ""
                m_매입매출장.상품마스터.상품분류명 = .Cells(row, 1).Text
                m_매입매출장.상품마스터.상품제조사 = .Cells(row, 2).Text
                m_매입매출장.상품마스터.상품모델명 = .Cells(row, 3).Text
                m_매입매출장.상품마스터.상품명 = .Cells(row, 5).Text
                m_매입매출장.상품마스터.상품규격 = .Cells(row, 6).Text
                m_매입매출장.상품마스터.상품단위 = .Cells(row, 7).Text
                ' CDbl throws on a non-numeric cell, which lands in the Catch and returns False;
                ' the later amounts go through cls공통.checknull instead.
                m_매입매출장.상품마스터.매입가격 = CDbl(.Cells(row, 9).Text)

                ' Current stock is written through the class name cls상품마스터, not through m_매입매출장.
                cls상품마스터.상품현재고.상품현재고 = CDbl(.Cells(row, 8).Text)
                m_매입매출장.수량 = cls공통.checknull(.Cells(row, 10).Text, "D")
                m_매입매출장.단가 = cls공통.checknull(.Cells(row, 11).Text, "D")
                m_매입매출장.공급가 = cls공통.checknull(.Cells(row, 13).Text, "D")
                m_매입매출장.부가세 = cls공통.checknull(.Cells(row, 14).Text, "D")
                m_매입매출장.합계금액 = cls공통.checknull(.Cells(row, 15).Text, "D")
            End With

            getValueRowSpread매입매출장 = True
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' When both the single-account and single-card options are on, no number is fetched now: an
    ''' add gets 0 and an edit keeps its number. Otherwise set신규전표번호 replaces the number even on an
    ''' edit, and a failure throws. In either case the resulting number is shown.
    ''' </summary>
    Private Sub assign신규전표번호()
        If g_작업환경.b단일계좌사용 And g_작업환경.b단일카드사용 Then
            If m_str작업종류 = DatabaseManager.cls작업종류.추가 Then
                m_전표.전표번호 = 0
            End If
        Else
            If Not set신규전표번호() Then
                Throw New Exception("전표번호를 구하지 못했습니다. 다시 시도하여 주십시오.")
            End If
        End If
        dis전표번호()
    End Sub

    Private Function set신규전표번호() As Boolean
        ' cls전표 supplies a new number for this screen and trade date, and a result of 0 is treated
        ' as failure.
        m_전표.전표번호 = cls전표.get신규전표번호(ScreenId, m_전표.거래일자, "")
        If m_전표.전표번호 = 0 Then
            Return False
        End If
        Return True
    End Function

    Private Sub dis전표번호()
        ed전표번호.Text = CStr(m_전표.전표번호)
    End Sub

End Class
