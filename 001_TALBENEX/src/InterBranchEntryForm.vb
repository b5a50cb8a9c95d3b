' Sets up and resets a data-entry form for an inter-site voucher whose direction is either
' cls전표종류.사업장입고 or cls전표종류.사업장출고, held in m_str전표종류. initFirst does the one-time setup: it loads
' settings and permissions, creates the voucher and ledger helpers, selects the voucher type in
' the combo, sets the VAT checkbox, loads both warehouse lists and formats the line grid.
' resetDialogItems clears the fields and fills them from the public m_ fields that a caller sets
' beforehand. 전표종류별_환경설정 reads m_전표.전표종류, so set전표종류 must run before it. That method then relabels
' the two warehouse combos and the arrow for the chosen direction and recolours the form.
Imports ESCM
Imports 단축키작업정보.cls단축키작업정보
Imports FarPoint.Win.Spread
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports TALBENEX.cls전표
Imports TALBENEX.cls작업환경
Imports TALBENEX.cls사용권한
Imports Infragistics.Win.Misc
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model
Imports 거래처원장Lib.cls거래처원장
Imports 공통Lib.cls거래처마스터
Imports 계정과목Lib.cls계정원장
Imports 환경설정Lib.cls전표종류
Imports 환경설정Lib.cls환경설정
Imports 공통Lib.cls창고정보
Imports 공통Lib.cls사용자권한
Imports Infragistics.Win.UltraWinEditors

Partial Public Class InterBranchEntryForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents pnl전표내용등록 As System.Windows.Forms.Panel
    Friend WithEvents pnl전표기준내용등록 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ed전표번호 As System.Windows.Forms.TextBox
    Friend WithEvents dt거래일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ed공급가액 As System.Windows.Forms.TextBox

#Region " 멤버 변수 "
    ''' <summary>
    ''' Passed to every library constructor and to each Common.disErrMsg call, so objects and error
    ''' messages carry this screen's identity.
    ''' </summary>
    Public Const ScreenId As String = "2140-사업장간 입고/출고"

Public strFieldArray() As String
Public m_str작업종류 As String
Public m_strCallerID As String
Public m_거래일자 As Date
Public m_전표번호 As Integer
Public m_str전표종류 As String
Public m_str전표종류2 As String

Public m_str거래처코드 As String
Public m_str거래처명 As String

Public m_b스프레드초기화 As Boolean
''' <summary>
''' Selects the voucher type combo entry, chooses the VAT default and tells inbound from outbound,
''' so it must hold one of the combo's DataValue strings.
''' </summary>
Public m_b자동저장 As Boolean
Public m_b전표번호고정 As Boolean

Public m_str운반비부담 As String
Public m_d운반비 As Double

Public m_str상품코드 As String
''' <summary>
''' A value of 0 means no preset warehouse, and resetDialogItems then selects index 0 in both
''' warehouse combos.
''' </summary>
Public m_n창고번호 As Integer
Public m_bFinished As Boolean
Public m_bModified As Boolean

Public m_bCanceld As Boolean

Private m_사용권한 As cls사용권한
Public m_b오류발생 As Boolean
Private m_bDoEvents As Boolean

Private m_bIsFirstTime As Boolean
Private m_본사업장 As cls사업장정보
Private m_타사업장 As cls사업장정보
Private m_전표 As cls전표
Private m_이전전표 As cls전표
Private m_계정원장 As cls계정원장
Private m_계좌내역 As cls은행계좌내역
Private m_카드내역 As cls카드내역
Private m_어음대장 As 어음관련.cls어음대장
Private m_매입매출장 As cls매입매출장
Private m_거래처원장 As cls거래처원장
Private m_신용카드 As cls신용카드
Private m_상품 As cls상품마스터
Private m_거래처 As cls거래처마스터
Private m_창고 As cls창고정보
Private m_str고객담당자 As String
Private m_dlg단가 As UnitPriceForm
Private m_b품목수정됨 As Boolean
Private m_b전표저장됨 As Boolean
Private components As System.ComponentModel.IContainer
Private m_bClosing As Boolean
Private m_old배경 As System.Drawing.Color
Private m_old전경 As System.Drawing.Color
Private m_strOldCellValue As String
Private m_bFirstIntoDialog단가 As Boolean
Private _tradeStatementDialog As TradeStatementPrintForm
#End Region


    ''' <summary>
    ''' Returns True only for the outbound type; any other value falls off the end and returns the
    ''' Boolean default, False.
    ''' </summary>
    Private Function Is사업장출고전표() As Boolean
        If m_str전표종류 = cls전표종류.사업장출고 Then Return True
    End Function


    ''' <summary>
    ''' Every one of columns 0 to 21 first gets plain text cells, and chosen columns are then
    ''' overridden with number formats. Column visibility follows the checkboxes, so set부가세계산여부 must
    ''' run first for columns 13 and 14 to match the VAT setting.
    ''' </summary>
    Private Sub initspread매입매출장()
        Try
            Dim 텍스트필드, 정수필드, 수량필드, 금액필드 As FarPoint.Win.Spread.CellType.NumberCellType
            Dim 문자열 As FarPoint.Win.Spread.CellType.TextCellType

            문자열 = New FarPoint.Win.Spread.CellType.TextCellType
            spread매입매출장.ActiveSheet.RowHeader.DefaultStyle.CellType = 문자열

            Dim i As Int32
            For i = 0 To 21
                spread매입매출장.ActiveSheet.Columns(i).CellType = 문자열
                spread매입매출장.ActiveSheet.Columns(i).AllowAutoSort = True
                spread매입매출장.ActiveSheet.Columns(i).SortIndicator = SortIndicator.None
                spread매입매출장.ActiveSheet.Columns(i).VerticalAlignment = CellVerticalAlignment.Center
            Next

            텍스트필드 = New FarPoint.Win.Spread.CellType.NumberCellType
            cls공통.setNumCellValue(텍스트필드, 0)

            수량필드 = New FarPoint.Win.Spread.CellType.NumberCellType
            cls공통.setNumCellValue_qty(수량필드, 0)

            금액필드 = New FarPoint.Win.Spread.CellType.NumberCellType
            cls공통.setNumCellValue_price(금액필드, 0)


            '수량
            spread매입매출장.ActiveSheet.Columns(8).CellType = 수량필드
            spread매입매출장.ActiveSheet.Columns(10).CellType = 수량필드

            '정수
            spread매입매출장.ActiveSheet.Columns(11).CellType = 금액필드
            spread매입매출장.ActiveSheet.Columns(12).CellType = 텍스트필드
            spread매입매출장.ActiveSheet.Columns(13).CellType = 텍스트필드

            '금액
            spread매입매출장.ActiveSheet.Columns(14).CellType = 텍스트필드
            spread매입매출장.ActiveSheet.Columns(15).CellType = 텍스트필드

            spread매입매출장.ActiveSheet.Columns(9).CellType = 금액필드
            spread매입매출장.ActiveSheet.Columns(18).CellType = 금액필드

            정수필드 = New FarPoint.Win.Spread.CellType.NumberCellType
            정수필드.DecimalPlaces = 0
            ' Column 0 shows whole numbers with no decimals and is locked further down, so users
            ' cannot edit it.
            spread매입매출장.ActiveSheet.Columns(0).CellType = 정수필드

            With spread매입매출장.ActiveSheet

                .ColumnHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                .GrayAreaBackColor = Color.White
                .Columns(0).Locked = True
                .Columns(1).Visible = chk분류명.Checked
                .Columns(2).Visible = chk제조사.Checked
                .Columns(3).Visible = chk모델명.Checked
                .Columns(4).Visible = chk품번.Checked
                .Columns(6).Visible = chk규격.Checked
                .Columns(7).Visible = chk단위.Checked
                .Columns(9).Locked = True
                .Columns(12).Locked = True
                .Columns(12).Visible = False '입고처
                .Columns(13).Visible = chk부가세계산.Checked '공급가액
                .Columns(14).Visible = chk부가세계산.Checked '부가세
                .Columns(17).Visible = False
                .Columns(17).Locked = True
                .Columns(18).Visible = False
                .Columns(19).Visible = False
                .Columns(21).Visible = False
            End With

            spread매입매출장.ActiveSheet.Columns(8).Locked = True '수량


            ' Runs after all cell types and locks are in place, so the key remapping applies to
            ' the finished sheet.
            cls공통.spread키재정의(spread매입매출장, True)
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub set전표종류별색상()
        Dim back, head As Color
        ' The header and background colours depend on the value currently selected in ucb전표종류, so
        ' set전표종류 has to select it first.
        get전표색상(ucb전표종류.Value, head, back)
        ucb전표종류.ForeColor = head
        Me.BackColor = back
    End Sub

    ''' <summary>
    ''' Copies m_str전표종류 into the voucher object and then looks for a combo item whose DataValue
    ''' equals it.
    ''' </summary>
    Private Sub set전표종류()
        Dim i As Int32
        m_전표.전표종류 = m_str전표종류

        For i = 0 To ucb전표종류.Items.Count - 1
            If CType(ucb전표종류.Items(i).DataValue, String) = m_str전표종류 Then
                ucb전표종류.SelectedIndex = i
                Exit For
            End If
        Next

        ' The loop counter ends at Items.Count only when nothing matched. With 3 items and no
        ' match, i reaches 3; a match at index 2 exits with i = 2. An empty combo also gives 0 = 0
        ' and throws. The exception reaches initFirst's Catch, which shows the error and returns
        ' False.
        If i = ucb전표종류.Items.Count Then
            m_b오류발생 = True
            Throw New Exception("전표종류 '" & m_str전표종류 & "'는 잘못된 값입니다.")
        End If

    End Sub


    Private Function resetDialogItems() As Boolean
        Try
            ed전표번호.Text = ""

            ' Written as name=code, the same "text=value" pattern the combo texts use elsewhere on
            ' the form.
            If m_str거래처코드 <> "" Then
                cb거래처코드.Text = m_str거래처명 & "=" & m_str거래처코드
            Else
                cb거래처코드.Text = ""
            End If


            '창고번호
            If m_n창고번호 <> 0 Then
                Dim i As Integer
                ' cls공통.getSplitValue takes part 1 of each item text, and CInt converts it.
                ' Non-numeric text throws, and the Catch below makes the function return False. If
                ' no item matches, both selections stay as they were.
                For i = 0 To cb창고번호.Items.Count - 1
                    Dim str변환창고번호 As String
                    str변환창고번호 = cls공통.getSplitValue(CType(cb창고번호.Items(i), String), 1)
                    If CInt(str변환창고번호) = m_n창고번호 Then
                        cb창고번호.SelectedIndex = i
                        ' Both combos get the same index because initFirst loads them with
                        ' identical calls, so their item order matches.
                        cb창고번호2.SelectedIndex = i
                        Exit For
                    End If
                Next
            Else
                cb창고번호.SelectedIndex = 0
                cb창고번호2.SelectedIndex = 0

            End If

            ' When the flag is False, existing grid rows survive the reset and can be kept between
            ' entries.
            If m_b스프레드초기화 Then
                spread매입매출장.ActiveSheet.RowCount = 0
            End If


            lb품명.Text = ""

            lb상태.Text = ""
            ed공급가액.Text = ""
            ed부가세.Text = ""
            ed합계금액.Text = ""


            '운반비
            cb운반비부담.Text = "고객부담(선불)=1"
            ed운반비.Text = ""
            If m_d운반비 <> 0 Then
                cb운반비부담.Text = 환경설정Lib.cls운반비부담.get명칭2(m_str운반비부담) & "=" & m_str운반비부담
                ed운반비.Text = cls작업환경.format_internal(m_d운반비)
            End If

            ed적요.Text = ""
            ed비고.Text = ""
            '전달사항
            ed내부전달사항.Text = ""
            cb영업담당자.Text = ""

            resetDialogItems = True
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Return False
        End Try
    End Function

    Private Function initFirst() As Boolean
        Dim bVal As Boolean
        Dim str보고서명 As String

        Try
            loadConfig()

            m_bModified = False

            setAuthority()

            ' The current and previous vouchers are kept as separate objects.
            m_전표 = New cls전표(ScreenId)
            m_이전전표 = New cls전표(ScreenId)
            m_계정원장 = New cls계정원장(ScreenId)
            m_계좌내역 = New cls은행계좌내역("")
            m_카드내역 = New cls카드내역("")
            m_어음대장 = New 어음관련.cls어음대장
            m_매입매출장 = New cls매입매출장(ScreenId)
            m_거래처원장 = New cls거래처원장(ScreenId)
            m_신용카드 = New cls신용카드(ScreenId)
            m_상품 = New cls상품마스터(ScreenId)
            m_거래처 = New cls거래처마스터(ScreenId)

            m_본사업장.read레코드byDB명(Common.g_작업환경.DB명)

            '영업담당자 목록
            cb영업담당자.Items.Clear()
            환경설정Lib.cls직원마스터.load직원목록(ScreenId, cb영업담당자)
            cb영업담당자.Text = Common.g_작업환경.작업자명
            '작업후 자동저장
            bVal = False
            str보고서명 = ""

            dt거래일자.Value = m_거래일자

            '전표종류
            set전표종류()


            set부가세계산여부()

            '창고리스트
            cls창고정보.load창고리스트(cb창고번호, "", True)
            ' Removes the entry the loader placed at index 0, so the later index 0 selections
            ' point at what was the second loaded item.
            cb창고번호.Items.RemoveAt(0)
            cb창고번호.SelectedIndex = 0

            cls창고정보.load창고리스트(cb창고번호2, "", True)
            cb창고번호2.Items.RemoveAt(0)
            cb창고번호2.SelectedIndex = 0

            chk거래처최근단가사용.Checked = Common.g_작업환경.b거래처_최근단가사용

            ' Called last, after the VAT checkbox is set, because the grid's VAT columns copy that
            ' checkbox's state.
            initspread매입매출장()
            initFirst = True
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Types other than the two inter-site ones leave the checkbox unchecked. Inbound uses the
    ''' purchase-side VAT setting and outbound the general one.
    ''' </summary>
    Private Sub set부가세계산여부()
        chk부가세계산.Checked = False
        Select Case m_str전표종류
            Case cls전표종류.사업장입고
                chk부가세계산.Checked = Common.g_작업환경.b부가세계산여부_매입
            Case cls전표종류.사업장출고
                chk부가세계산.Checked = Common.g_작업환경.b부가세계산여부
        End Select
    End Sub


    Private Function initDialogItems() As Boolean
        Try
            ' A failed reset and an exception both end at the err label, so the caller sees only
            ' True or False. resetDialogItems has already shown its own error message.
            If resetDialogItems() = False Then GoTo err
            Return True
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

err:
        Return False
    End Function

    ''' <summary>
    ''' Turns only the two save buttons on or off; every other control keeps its state.
    ''' </summary>
    Private Sub enableDialogItems(ByVal bVal As Boolean)
        Try
            btn저장후계속.Enabled = bVal
            btn저장후닫기.Enabled = bVal
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub enableDialogItems2(ByVal bVal As Boolean)
        chk부가세계산.Enabled = bVal
        cb운반비부담.Enabled = bVal
        ed운반비.Enabled = bVal
        ed내부전달사항.Enabled = bVal
        cb영업담당자.Enabled = bVal
    End Sub

    Private Sub 전표종류별_환경설정(Optional ByVal b카드목록가져오기 As Boolean = False)

        set제목()

        enableDialogItems2(True)


        lb창고번호.Text = "창고번호:"
        lb창고번호2.Text = "창고번호:"
        lb공급가액.Text = "공급가액:"
        lb세액.Text = "세액:"
        lb합계금액.Text = "합계금액:"
        lb적요.Text = "적요:"
        lb전달사항.Text = "전달사항:"
        lb영업담당자.Text = "영업담당자:"


        ' The second combo is labelled as the opposite side of the first. For inbound, the arrow ▶
        ' runs from the issuing warehouse (cb창고번호2) to the receiving one (cb창고번호); outbound swaps
        ' the labels and reverses the arrow. Any other type keeps the generic labels set just
        ' above.
        Select Case m_전표.전표종류
            Case cls전표종류.사업장입고
                lb창고번호2.Text = "출고 창고번호:"
                lbArrow.Text = "▶▶▶▶"
                lb창고번호.Text = "입고 창고번호:"
            Case cls전표종류.사업장출고
                lb창고번호2.Text = "입고 창고번호:"
                lbArrow.Text = "◀◀◀◀"
                lb창고번호.Text = "출고 창고번호:"
        End Select

        set전표종류별색상()

    End Sub

    Private Sub do금액검사()

    End Sub

End Class
