Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class AfterSalesVoucherForm

    Inherits System.Windows.Forms.Form

#Region " 폼 변수정의 부분 "

    '이 폼의 작업종류변수 - 추가/수정/삭제/조회..

    '폼 로드 중 오류가 발생되면.
    '화면 로드 중 입력이벤트 또는 CHANGE이벤트 무시.
    ' 폼이 처음 로드되어 활성화되는 동안에는 '품목내역'에 초점을 주지 않는다.

    '루프 입력이 아닌 접수처리인 경우 입력된 대장을 설정한다.

    '루프입력이 아닌 경우 입력된 전표를 설정한다.
    '변경전표.

    '단가를 선택하는 화면.

    '스프레드의 내역이 수정되었다. 따로 플래그값을 설정한다.

    '닫기버튼 클릭 후 저장한 상태.

    '창을 닫는 중임.

#End Region

#Region " 수정된 자료가 있는지 체크 "
    '수정된 자료가 있는지 체크.
    Private Function check수정된자료() As Boolean
        ' Starts as not modified; only the field comparison below can set it, and the two
        ' emptiness checks after that can clear it again.
        Dim b수정됨 As Boolean
        b수정됨 = False

        '입력된 값을 설정한다.
        Call getDialogItems()

        '변경되는 추가건일경우 체크로직을 타게하지 못해서 코드추가
        If m_str작업종류 = cls작업종류.추가 Then
            With m_이전전표
                .거래일자 = m_전표.거래일자
                .전표종류 = m_전표.전표종류
            End With
        End If


        ' Compares each header field of the previous snapshot with the values getDialogItems just
        ' read from the controls. Any single difference marks the voucher as modified; item rows
        ' are tracked separately by m_b품목수정됨.
        With m_이전전표
            If .거래일자 <> m_전표.거래일자 _
                Or .전표종류 <> m_전표.전표종류 _
                Or .거래처코드 <> m_전표.거래처코드 _
                Or .공급가액 <> m_전표.공급가액 _
                Or .부가세 <> m_전표.부가세 _
                Or .합계금액 <> m_전표.합계금액 _
                Or .운반비 <> m_전표.운반비 _
                Or .외상금액 <> m_전표.외상금액 _
                Or .현금금액 <> m_전표.현금금액 _
                Or .은행금액 <> m_전표.은행금액 _
                Or .계좌번호 <> m_전표.계좌번호 _
                Or .카드금액 <> m_전표.카드금액 _
                Or .카드구분 <> m_전표.카드구분 _
                Or .카드번호 <> m_전표.카드번호 _
                Or .어음금액 <> m_전표.어음금액 _
                Or .어음번호 <> m_전표.어음번호 _
                Or .적요 <> m_전표.적요 _
                Or .비고 <> m_전표.비고 _
                Or .내부전달사항 <> m_전표.내부전달사항 _
                Then

                b수정됨 = True
            End If
        End With


        '변경사항이 있더라도 거래처코드, 접수내용, 적요가 없으면 수정 false 처리
        If Trim(m_전표.거래처코드) = "" And Trim(m_대장.접수내용) = "" Then
            b수정됨 = False
        End If


        ' The same override applies when both the summary text and the customer code are blank,
        ' even if other fields such as amounts differ.
        If m_전표.적요 = "" And Trim(m_전표.거래처코드) = "" Then
            b수정됨 = False
        End If

        'b수정됨이면 처리한다.
        check수정된자료 = b수정됨
    End Function
#End Region

#Region " frm2210_Closing() "
    ''' <summary>
    ''' Runs for every close path, including btn취소, Escape via process닫기 and the error closes in
    ''' Load and Activated. Only add and edit modes check for unsaved data; every other mode goes
    ''' straight to the cleanup steps below.
    ''' </summary>
    Private Sub frm2210_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        Dim b수정된자료있음 As Boolean

        Try
            ' Change handlers are muted while check수정된자료 reads the controls. Each path below turns
            ' them back on, whether the close is cancelled or goes ahead.
            m_bDoEvents = False

            Select Case m_str작업종류
                Case cls작업종류.추가, cls작업종류.수정

                    '수정된 자료가 있는지 체크한다.
                    b수정된자료있음 = check수정된자료()


                    ' Prompts only when nothing was saved and either the header or the spread
                    ' items changed. Cancelling returns before the cleanup, so the screen layout
                    ' and work status stay untouched and the form stays usable.
                    If Not m_b전표저장됨 And (b수정된자료있음 Or m_b품목수정됨) Then
                        If MsgBox("수정된 자료를 저장하지 않았습니다." & vbCrLf & vbCrLf & "정말로 창을 닫으시겠습니까?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                            e.Cancel = True
                            m_bDoEvents = True
                            Exit Sub
                        End If
                    End If

            End Select

        Catch ex As Exception

        End Try

        ' Cleanup runs even if the check above threw, because the Catch is empty and execution
        ' falls through to here.
        m_bDoEvents = True

        '작업환경 구성을 저장.
        Call save화면구성()

        ' Clears this screen's work status entry, matching what Activated and Deactivate do.
        cls작업상태.update작업상태(ScreenId, "")


        dispose0093()

        ' The price selection window is closed only when that feature is enabled in the work
        ' environment; otherwise m_dlg단가 is left alone.
        If g_작업환경.b매출단가선택화면_사용여부 Then
            If Not m_dlg단가 Is Nothing Then
                m_dlg단가.Close()
            End If
        End If

        '창을 닫는 중임.
        m_bClosing = True

    End Sub
#End Region

#Region " set단가윈도우위치() - frm2210_Move(), frm2210_resize() "
    ''' <summary>
    ''' Moving or resizing the form repositions the price selection window so it stays placed
    ''' relative to this form.
    ''' </summary>
    Private Sub frm2210_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move

        If g_작업환경.b매출단가선택화면_사용여부 Then
            set단가윈도우위치()
        End If

    End Sub
    Private Sub frm2210_resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        If g_작업환경.b매출단가선택화면_사용여부 Then
            set단가윈도우위치()
        End If

    End Sub
#End Region

#Region " frm2210_Deactivate() "
    ''' <summary>
    ''' On losing focus the form and, if enabled, the price selection window change opacity.
    ''' Activated sets both back to 100 when the form regains focus.
    ''' </summary>
    Private Sub frm2210_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        Me.Opacity = 30
        '투명화      
        Me.Refresh() '투명화 업데이트
        '포커스를 잃을 때 업데이트(작업중단)
        cls작업상태.update작업상태(ScreenId, "")


        If g_작업환경.b매출단가선택화면_사용여부 Then
            If Not m_dlg단가 Is Nothing Then
                m_dlg단가.Opacity = 20
                ' Validate on the price window commits any pending edit in its focused control
                ' before it dims.
                m_dlg단가.Validate()
            End If
        End If
    End Sub
#End Region

#Region " frmMain_MouseMove() "
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' Any mouse movement over the form resets the screensaver idle timer shared through
        ' g_작업환경.
        g_작업환경.화면보호기_시작시간 = Now
    End Sub
#End Region

#Region " do수량열로이동() - frm2210_Activated() "
    ''' <summary>
    ''' Focuses the given spread and, if it has rows, makes column 10 of the first row active. The
    ''' grid enters edit mode and leaves it again immediately, so the editor is not left open. An
    ''' empty sheet only gets focus.
    ''' </summary>
    Private Sub do수량열로이동(ByRef spread As FarPoint.Win.Spread.FpSpread)

        With spread

            .Focus()
        End With


        With spread

            If .ActiveSheet.RowCount > 0 Then
                .ActiveSheet.SetActiveCell(0, 10)
                .StartCellEditing(Nothing, False)
                .StopCellEditing()
            End If


        End With
    End Sub
#End Region

#Region " frm2210_Activated() "
    Private Sub frm2210_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim ex As System.Exception

        ' Activation resets the screensaver idle timer, the same as mouse movement.
        g_작업환경.화면보호기_시작시간 = Now
        Try
            ' Initial focus is placed only on the first activation after Load; later activations
            ' skip to the opacity and status refresh.
            If Me.m_bIsFirstTime Then

                Select Case Me.m_str작업종류

                    ' In edit mode, focus goes to the quantity column of whichever tab, 입고 or 매출,
                    ' is active. Any other tab key gets no initial focus.
                    Case cls작업종류.수정

                        Select Case Me.MainTabs.ActiveTab.Key

                            Case "입고"

                                Me.do수량열로이동(Me.spread입고)

                            Case "매출"

                                Me.do수량열로이동(Me.spread매출)

                        End Select

                    Case cls작업종류.조회
                        Me.ed비고.Focus()


                    ' Add and other modes start at the customer field. The IME is switched to
                    ' Hangul or Alpha from the user's work environment setting. When the customer
                    ' field is disabled, the remarks field gets focus instead.
                    Case Else

                        '거래처코드에 초점
                        If Me.cb거래처코드.Enabled Then

                            Me.cb거래처코드.Focus()

                            If g_작업환경.b한글IME Then
                                Me.cb거래처코드.ImeMode = System.Windows.Forms.ImeMode.Hangul
                            Else
                                Me.cb거래처코드.ImeMode = System.Windows.Forms.ImeMode.Alpha
                            End If

                        Else
                            Me.ed비고.Focus()

                        End If


                End Select

                Me.m_bIsFirstTime = False
            End If

            ' Runs on every activation and undoes the dimming done in Deactivate.
            Me.Opacity = 100
            cls작업상태.update작업상태(ScreenId, "")

            ' Reads m_dlg단가 without a Nothing check, unlike Closing and Deactivate, so this path
            ' relies on the price window existing whenever the feature is enabled.
            If g_작업환경.b매출단가선택화면_사용여부 Then
                Me.m_dlg단가.Opacity = 100
                Me.m_dlg단가.Validate()

                set단가윈도우위치()

            End If

        Catch ex

            ' The error flag is set before Close so the closing logic can run knowing the form
            ' failed.
            Me.m_b오류발생 = True
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Me.Close()

        End Try
        dispose0093()

    End Sub
#End Region

#Region " frm2210_Load() "
    Private Sub frm2210_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Change and key handlers check m_bDoEvents and return at once while it is False, so
        ' controls filled by initForms do not trigger recalculation.
        m_bDoEvents = False


        Try
            Cursor = System.Windows.Forms.Cursors.WaitCursor

            '화면 구성
            If Not initForms() Then
                m_b오류발생 = True
                Me.Close()
                Exit Sub
            End If

        Catch ex As Exception
            Cursor = System.Windows.Forms.Cursors.Default
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

            m_b오류발생 = True
            Me.Close()
            Exit Sub
        End Try
        Cursor = System.Windows.Forms.Cursors.Default

        m_bDoEvents = True
    End Sub
#End Region

#Region " btn저장후계속_Click() "
    Private Sub btn저장후계속_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn저장후계속.Click
        ' Buttons do nothing while m_bDoEvents is False, for example during load or while an
        ' amount handler is rewriting fields.
        If Not m_bDoEvents Then Exit Sub

        process저장후계속(False)

    End Sub
#End Region

#Region " btn저장후닫기_Click() "
    Private Sub btn저장후닫기_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn저장후닫기.Click
        If Not m_bDoEvents Then Exit Sub

        process저장후닫기(False)

    End Sub
#End Region

#Region " btn취소_Click() "
    Private Sub btn취소_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn취소.Click

        Me.Close()

    End Sub
#End Region

#Region " 공급가액 변경 "
    ''' <summary>
    ''' Recalculates VAT as a flat 10% of the supply amount, then the total. For example, 10000
    ''' gives VAT 1000 and a total of 11000. The configured rate in g_작업환경.d부가세율 is not used here.
    ''' Blank input leaves the other fields unchanged.
    ''' </summary>
    Private Sub ed공급가액_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed공급가액.TextChanged
        Dim dbl공급가액 As Double
        Dim dbl부가세 As Double
        Dim dbl합계금액 As Double

        Try
            If Not m_bDoEvents Then Exit Sub

            If Trim(Me.ed공급가액.Text) = "" Then Exit Sub


            dbl공급가액 = CType(cls공통.checknull(Me.ed공급가액.Text, "D"), Double)
            '부가세 10%
            dbl부가세 = dbl공급가액 * 0.1
            dbl합계금액 = dbl공급가액 + dbl부가세

            ' Muting events before writing to the VAT and total boxes makes their TextChanged
            ' handlers return immediately. That stops the three amount handlers from recursing
            ' into each other; events are turned back on after the Try.
            m_bDoEvents = False

            Me.ed부가세.Text = cls작업환경.format_internal(dbl부가세)
            Me.ed합계금액.Text = cls작업환경.format_internal(dbl합계금액)

            calc외상금액()

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        m_bDoEvents = True
    End Sub
#End Region

#Region " 부가세 변경 "
    ''' <summary>
    ''' A manual VAT edit only updates the total: supply 10000 plus VAT 900 gives 10900. Nothing
    ''' happens unless both the supply and VAT boxes are non-blank.
    ''' </summary>
    Private Sub ed부가세_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed부가세.TextChanged
        Dim dbl공급가액 As Double
        Dim dbl부가세 As Double
        Dim dbl합계금액 As Double

        Try
            If Not m_bDoEvents Then Exit Sub

            If Trim(Me.ed공급가액.Text) = "" Or Trim(Me.ed부가세.Text) = "" Then Exit Sub

            dbl공급가액 = CType(cls공통.checknull(Me.ed공급가액.Text, "D"), Double)
            dbl부가세 = CType(cls공통.checknull(Me.ed부가세.Text, "D"), Double)
            dbl합계금액 = dbl공급가액 + dbl부가세

            m_bDoEvents = False

            Me.ed합계금액.Text = cls작업환경.format_internal(dbl합계금액)

            calc외상금액()

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        m_bDoEvents = True
    End Sub
#End Region

#Region " 합계금액 변경 "
    ''' <summary>
    ''' Works backwards from the entered total to supply, VAT and one payment field, while the other
    ''' amount handlers are muted.
    ''' </summary>
    Private Sub ed합계금액_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed합계금액.TextChanged
        Dim dbl공급가액 As Double
        Dim dbl합계금액 As Double
        Dim dbl운반비 As Double
        Dim dbl현금금액 As Double
        Dim dbl카드금액 As Double
        Dim dbl은행금액 As Double

        Try
            If Not m_bDoEvents Then Exit Sub

            g_작업환경.화면보호기_시작시간 = System.DateTime.Now()

            If Trim(Me.ed합계금액.Text) = "" Then Exit Sub

            dbl합계금액 = CType(cls공통.checknull(Me.ed합계금액.Text, "D"), Double)
            dbl공급가액 = dbl합계금액
            ' With VAT calculation checked, supply is the total divided by (1 + rate/100) and
            ' rounded; VAT is the remainder. With a rate of 10, a total of 11000 gives supply
            ' 10000 and VAT 1000. Unchecked, supply equals the total and VAT is 0.
            If chk부가세계산.Checked Then dbl공급가액 = cls작업환경.round_internal(dbl합계금액 / ((g_작업환경.d부가세율 + 100) / 100))

            dbl현금금액 = CType(cls공통.checknull(Me.ed현금금액.Text, "D"), Double)
            dbl은행금액 = CType(cls공통.checknull(Me.ed은행금액.Text, "D"), Double)
            dbl카드금액 = CType(cls공통.checknull(Me.ed카드금액.Text, "D"), Double)

            dbl운반비 = 0
            If Trim(Me.ed운반비.Text) <> "" Then
                dbl운반비 = CType(cls공통.checknull(Me.ed운반비.Text, "D"), Double)
            End If

            m_bDoEvents = False

            Me.ed공급가액.Text = cls작업환경.format_internal(dbl공급가액)
            Me.ed부가세.Text = cls작업환경.format_internal(dbl합계금액 - dbl공급가액)

            '금액을 자동으로 설정
            If dbl은행금액 <> 0 Then
                Me.ed은행금액.Text = cls작업환경.format_internal(dbl합계금액 + dbl운반비 - (dbl현금금액 + dbl카드금액))
            ElseIf dbl카드금액 <> 0 Then
                Me.ed카드금액.Text = cls작업환경.format_internal(dbl합계금액 + dbl운반비 - (dbl현금금액 + dbl은행금액))
            Else
                dbl현금금액 = dbl합계금액 + dbl운반비 - (dbl은행금액 + dbl카드금액)
                Me.ed현금금액.Text = cls작업환경.format_internal(dbl현금금액)
            End If


            ' calc외상금액 runs after the payment fields are rewritten, so the credit amount reflects
            ' the new split.
            calc외상금액()

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        m_bDoEvents = True
    End Sub
#End Region

#Region " updateCombo거래처코드() - cb거래처코드_KeyDown() "
    ''' <summary>
    ''' Items are stored as "name=code". The loop selects each item in turn and compares the part
    ''' after '=' with the code. On a match, that item stays selected.
    ''' </summary>
    Private Sub updateCombo거래처코드(ByVal str거래처명 As String, ByVal str거래처코드 As String)

        Dim strs() As String
        Dim i As Integer
        Dim str거래처 As String

        '거래처코드 콤보박스를 체크.                                
        For i = 0 To Me.cb거래처코드.Items.Count - 1
            Me.cb거래처코드.SelectedIndex = i

            strs = Me.cb거래처코드.Text.Split(New Char() {"="c})

            If UBound(strs) >= 1 Then
                If strs(1) = str거래처코드 Then
                    Exit For
                End If
            End If
        Next

        ' A VB For loop leaves i equal to Items.Count when it finishes without Exit For, so this
        ' branch means no match. An empty combo also lands here, with i = 0 = Count. The new item
        ' is appended and shown, so each code appears at most once through this path.
        If i = Me.cb거래처코드.Items.Count Then

            str거래처 = str거래처명 & "=" & str거래처코드
            Me.cb거래처코드.Items.Add(str거래처)
            Me.cb거래처코드.Text = str거래처

        End If

        ' The voucher's customer fields are set whether the item was found or added.
        Me.m_전표.거래처코드 = str거래처코드
        Me.m_전표.거래처명 = str거래처명

    End Sub
#End Region

#Region " cb전표종류_KeyDown() "
    Private Sub cb전표종류_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb전표종류.KeyDown
        Dim ex As System.Exception
        Dim k As Integer

        Try
            If Not m_bDoEvents Then Exit Sub

            k = e.KeyValue

            ' Enter or PageDown moves to the customer field. The other keys give the same
            ' shortcuts as cb거래처코드_KeyDown: Alt+1/Alt+2 lookups, F5–F7 payment amounts, F11/F12
            ' save and Escape close.
            If k = Keys.Return Or k = Keys.PageDown Then
                '거래처코드에 초점.
                Me.cb거래처코드.Focus()
                Exit Sub
            End If

            If k = Keys.D1 Then
                If e.Alt Then
                    'Alt + 1
                    process거래처최근거래내역조회()
                End If

            ElseIf k = Keys.D2 Then
                If e.Alt Then
                    'Alt + 2
                    process거래처거래처원장조회()
                End If

            ElseIf k = Keys.F5 Then
                'Key F5
                process현금금액()

            ElseIf k = Keys.F6 Then
                'Key F6
                process은행금액()

            ElseIf k = Keys.F7 Then
                'Key F7
                process카드금액()

            ElseIf k = Keys.F11 Then
                '다음 새창 - 저장후 계속.
                process저장후계속(False)
                Exit Sub

            ElseIf k = Keys.F12 Then
                '저장후 닫기.
                process저장후닫기(False)
                Exit Sub

            ElseIf k = Keys.Escape Then
                process닫기()

            End If

        Catch ex

            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try

    End Sub
#End Region

#Region " select거래처() - cb거래처코드_KeyDown() "
    ''' <summary>
    ''' Both parameters are ByRef: the name is the search text on input, and both hold the chosen
    ''' customer on return. The code is cleared first, so a cancelled dialog leaves it empty, which
    ''' callers test for. The name then keeps the search text.
    ''' </summary>
    Private Sub select거래처(ByRef str거래처명 As String, ByRef str거래처코드 As String)
        'Return 값으로 거래처코드와 거래처명이 설정된다.

        '거래처를 선택.
        Dim dlg As CustomerSearchForm
        Dim con As cls거래처마스터

        '선택되지 않음.
        str거래처코드 = ""

        dlg = New CustomerSearchForm("")
        dlg.m_strCallerID = cls공통.getScrId(ScreenId)

        dlg.m_str전표종류 = m_str전표종류

        dlg.m_str거래처명 = str거래처명
        dlg.m_str거래처코드 = ""
        dlg.m_str거래처구분 = ""
        '여기서는 매입거래처를 선택할 수 있게 한다.

        Select Case cls공통.checknull(Me.cb전표종류.Value, "S")
            Case cls전표종류.매입, cls전표종류.데모수탁, cls전표종류.판매수탁

                dlg.m_str거래처구분 = cls거래처구분.매입처

            Case cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.데모위탁, cls전표종류.판매위탁

                dlg.m_str거래처구분 = cls거래처구분.매출처

        End Select

        dlg.ShowDialog()

        If dlg.m_bSelected Then
            str거래처코드 = dlg.m_str거래처코드
            str거래처명 = dlg.m_str거래처명


            '선택된 거래처의 정보를 읽어온다.
            con = New cls거래처마스터(ScreenId)

            With con
                .거래처코드 = str거래처코드

                ' When the master record is found, the contact fields are filled from it;
                ' otherwise they are blanked so no data from an earlier customer remains.
                If .read레코드() Then
                    '담당자 변수에 설정.
                    m_str고객담당자 = .고객담당자
                    Me.ed전화.Text = .전화
                    Me.ed긴급전화.Text = .긴급전화

                    '주소가 없으면 사업장주소를 표시.
                    If Trim(.주소) <> "" Then
                        Me.ed우편번호.Text = .우편번호
                        Me.ed주소.Text = .주소
                    Else
                        Me.ed우편번호.Text = .사업장우편번호
                        Me.ed주소.Text = .사업장주소
                    End If

                    Me.ed이메일.Text = .전자우편

                Else
                    Me.ed전화.Text = ""
                    Me.ed긴급전화.Text = ""
                    Me.ed우편번호.Text = ""
                    Me.ed주소.Text = ""
                    Me.ed이메일.Text = ""

                End If
            End With
        End If
        ' The dialog is disposed on both the selected and cancelled paths.
        dlg.Dispose()

    End Sub
#End Region

#Region " cb거래처코드_Enter() "
    Private Sub cb거래처코드_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb거래처코드.Enter
        ' The control's current colors are saved so Leave can restore them after the cursor
        ' highlight colors are applied.
        m_old배경 = Me.cb거래처코드.BackColor
        m_old전경 = Me.cb거래처코드.ForeColor

        Me.cb거래처코드.BackColor = g_작업환경.커서_배경색상
        Me.cb거래처코드.ForeColor = g_작업환경.커서_전경색상
    End Sub
#End Region

#Region " cb거래처코드_leave() "
    Private Sub cb거래처코드_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb거래처코드.Leave
        Me.cb거래처코드.BackColor = m_old배경
        Me.cb거래처코드.ForeColor = m_old전경
    End Sub
#End Region

#Region " doFocusToSpread() - focusToSpread() "
    ''' <summary>
    ''' Gives the spread focus. An empty sheet gets one blank row first, so there is always a cell
    ''' to land on. Column 5 of the active row is selected and outlined in the cursor color.
    ''' </summary>
    Private Sub doFocusToSpread(ByRef spread As FarPoint.Win.Spread.FpSpread)
        Dim row As Integer
        row = 0

        With spread
            '입력 포커스 설정
            .Focus()

            With .ActiveSheet
                If .RowCount <= 0 Then
                    .AddRows(0, 1)
                    .ActiveRowIndex = 0
                End If

                row = .ActiveRowIndex
                .SetActiveCell(row, 5)

                .Cells(row, 5).Border = New FarPoint.Win.LineBorder(g_작업환경.커서_배경색상, g_작업환경.커서_테두리두께)
            End With
            ' The spread's IME is set to Alpha, while the customer field may use Hangul.
            .ImeMode = System.Windows.Forms.ImeMode.Alpha
        End With
    End Sub

    ''' <summary>
    ''' Tabs other than 입고 and 매출 leave focus where it is.
    ''' </summary>
    Private Sub focusToSpread()

        Select Case Me.MainTabs.ActiveTab.Key
            Case "입고"
                Me.doFocusToSpread(Me.spread입고)
            Case "매출"
                Me.doFocusToSpread(Me.spread매출)
        End Select
    End Sub
#End Region

#Region " cb거래처코드_KeyDown() "
    Private Sub cb거래처코드_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb거래처코드.KeyDown
        Dim str거래처명 As String
        Dim str거래처코드 As String
        Dim ex As System.Exception
        Dim k As Integer

        Try
            If Not m_bDoEvents Then Exit Sub


            k = e.KeyValue

            If k = Keys.Return Then

                '거래처명을 설정.
                str거래처명 = Trim(Me.cb거래처코드.Text)

                ' Enter on an empty field shows a hint and does nothing else, so the search dialog
                ' never opens without search text.
                If str거래처명 = "" Then
                    MsgBox("검색할 문자가 필요합니다." & vbCrLf & _
                        "찾고자 하는 거래처정보 중 일부 단어만 입력하여 찾을 수 있습니다.", MsgBoxStyle.Information)
                    Exit Sub
                End If

                '콤보에 수정번호가 함께 표시되므로 수정번호가 설정되어 있으면 제거.
                str거래처명 = cls공통.getSplitValue(str거래처명, 0)

                '거래처를 선택.
                select거래처(str거래처명, str거래처코드)

                ' An empty code means the dialog was cancelled. The combo, outstanding balance and
                ' focus stay as they were.
                If str거래처코드 = "" Then
                    Exit Sub
                End If

                Call updateCombo거래처코드(str거래처명, str거래처코드)

                '다이알로그의 외상잔액을 설정.
                setDialog외상잔액(str거래처코드)


                ' The 입고 spread always gets at least one row here, whichever voucher type is
                ' active, before focus leaves the customer field.
                If Me.spread입고.ActiveSheet.RowCount <= 0 Then
                    Me.spread입고.ActiveSheet.Rows.Add(0, 1)
                    Me.spread입고.ActiveSheet.ActiveRowIndex = 0
                End If

                '스프레드로 이동
                Me.SelectNextControl(Me.spread입고, True, False, True, False)


                ' AS입고인 경우 전화번호로 이동, AS출고인 경우 처리상태로 이동
                Select Case m_str전표종류
                    Case cls전표종류.AS입고
                        Me.ed전화.Focus()

                    Case cls전표종류.AS출고
                        Me.cb처리상태.Focus()

                    Case cls전표종류.AS교체, cls전표종류.AS선출고
                        Me.focusToSpread()

                End Select

            ElseIf k = Keys.D1 Then
                If e.Alt Then
                    'Alt + 1
                    process거래처최근거래내역조회()
                End If

            ElseIf k = Keys.D2 Then
                If e.Alt Then
                    'Alt + 2
                    process거래처거래처원장조회()
                End If

            ElseIf k = Keys.F5 Then
                'Key F5
                process현금금액()

            ElseIf k = Keys.F6 Then
                'Key F6
                process은행금액()

            ElseIf k = Keys.F7 Then
                'Key F7
                process카드금액()

            ElseIf k = Keys.F11 Then
                process저장후계속(False)
                Exit Sub

            ElseIf k = Keys.F12 Then
                process저장후닫기(False)
                Exit Sub

            ElseIf k = Keys.Escape Then
                process닫기()

            End If

        Catch ex

            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try
    End Sub
#End Region

#Region " get적요() "
    ''' <summary>
    ''' Builds summary text in the form "&lt;prefix&gt;&lt;customer&gt;&lt;particle&gt; &lt;first
    ''' item&gt; 외 N개 품목". N counts rows whose column 4 is non-blank, minus one, while the item name
    ''' always comes from column 5 of row 0. For example, a 매출 voucher for ABC with three such rows
    ''' and item X gives "A/S매출: ABC에 X 외 2개 품목".
    ''' </summary>
    Private Function get적요(ByVal str거래처명 As String, ByVal str전표종류 As String, ByRef spread As FarPoint.Win.Spread.FpSpread) As String

        Dim cnt As Integer
        Dim i As Integer

        Dim str품목 As String
        Dim str적요 As String

        cnt = 0
        For i = 0 To spread.ActiveSheet.RowCount - 1
            If Trim(spread.ActiveSheet.Cells(i, 4).Text) <> "" Then
                cnt += 1
            End If
        Next

        With spread.ActiveSheet
            str품목 = ""

            If .RowCount > 0 Then
                str품목 = cls공통.checknull(.GetValue(0, 5), "S")
            End If

        End With


        str적요 = ""
        '첫번째 품목명을 적용.

        If str거래처명 <> "" Then

            str적요 = str거래처명

            '전표종류에 따라서 거래처명에 말머리를 단다.
            Select Case str전표종류
                Case cls전표종류.매입
                    str적요 = "매입: " & str적요 & "에서"
                Case cls전표종류.데모수탁
                    str적요 = "데모입고(반출): " & str적요 & "에서"
                Case cls전표종류.판매수탁
                    str적요 = "수탁입고(반출): " & str적요 & "에서"
                Case cls전표종류.매출
                    str적요 = "A/S매출: " & str적요 & "에"
                Case cls전표종류.AS선출고
                    str적요 = "A/S선출고: " & str적요 & "에"
                Case cls전표종류.데모위탁
                    str적요 = "데모출고(반입): " & str적요 & "에"
                Case cls전표종류.판매위탁
                    str적요 = "위탁출고(반입): " & str적요 & "에"
                Case cls전표종류.재고조정
                    str적요 = "재고조정:"
                Case cls전표종류.AS입고
                    str적요 = "A/S입고: " & str적요 & "에서"
                Case cls전표종류.AS출고
                    str적요 = "A/S출고: " & str적요 & "에"
            End Select
        End If

        str적요 = str적요 & " " & str품목

        ' With zero or one counted rows, only " 품목" is appended.
        If cnt > 1 Then
            str적요 = str적요 & " 외 " & CType(cnt - 1, String) & "개 품목"
        Else
            str적요 = str적요 & " 품목"
        End If

        get적요 = str적요

    End Function
#End Region

#Region " autoMake적요() "
    Private Sub autoMake적요(ByRef spread As FarPoint.Win.Spread.FpSpread)
        Dim ex As System.Exception

        Try
            ' An empty sheet clears the summary instead of building text.
            If spread.ActiveSheet.RowCount <= 0 Then
                Me.ed적요.Text = ""
                Exit Sub
            End If

            ' View mode leaves an existing summary untouched.
            Select Case Me.m_str작업종류
                Case cls작업종류.조회
                    Exit Sub
            End Select

            ' getDialogItems refreshes m_전표 from the controls, so the customer name used below is
            ' what the user currently sees. The voucher type comes from m_대장 rather than the type
            ' combo.
            Call getDialogItems()

            Me.ed적요.Text = get적요(Me.m_전표.거래처명, Me.m_대장.매출전표종류, spread)

        Catch ex

            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)

        End Try
    End Sub

#End Region

End Class
