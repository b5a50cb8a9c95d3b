' Imports shopping-mall sales orders into the form's grids and controls approval and cancellation
' of each order row. process매출자료가져오기 collects options and checked store rows from a modal dialog,
' hands each row to the sales-order object's importHTML, and reruns process검색 only when every row
' succeeds. process승인취소 reacts to the approval checkbox (column 19) and cancel checkbox (column
' 20) of spread매출주문서. Before approving, it runs the product-matching, amount-total and
' bank-or-card checks in that order. It refuses to undo a state whose linked sales voucher was
' already approved or cancelled in batch. The domain objects held in fields carry state between
' these calls, and column 32 keeps a "Y" marker that the checkbox handlers set or clear.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports FarPoint.Win.Spread
Imports Infragistics.Win
Partial Public Class SalesOrderForm
    Inherits System.Windows.Forms.Form

    Public m_strCallerID As String = ""

    ''' <summary>
    ''' Public error flag. None of the code shown here sets or reads it.
    ''' </summary>
    Public m_b오류발생 As Boolean = False

    '############################################
    ' 전역변수/속성 선언                             '
    ' 이 폼에서만 사용 되는 전역 변수는 이야식 선언.  '
    '############################################

    Dim m_사용권한 As New cls사용권한("")
    Private m_bDoEvents As Boolean = False

    ''' <summary>
    ''' Each shopping-mall domain object is built once per form with the screen id and reused across
    ''' calls, so its properties keep the values from the last lookup.
    ''' </summary>
    Dim m_상점 As New cls종합쇼핑몰상점(SCR_ID)
    Dim m_매출주문서 As New cls종합쇼핑몰매출주문서(SCR_ID)
    Dim m_매출상품 As New cls종합쇼핑몰매출주문상품(SCR_ID)
    Dim m_상품 As New cls종합쇼핑몰상품정보(SCR_ID)
    Dim m_거래처 As New cls종합쇼핑몰거래처정보(SCR_ID)
    Dim m_은행계좌 As New cls종합쇼핑몰은행계좌(SCR_ID)
    Dim m_신용카드 As New cls종합쇼핑몰신용카드(SCR_ID)

    Dim m_Sale As New clsSale("")
    Dim m_Buy As New clsBuy("")
    Dim m_전표 As New cls전표("")

    ''' <summary>
    ''' Import options. They keep these defaults until the import dialog is confirmed, and each
    ''' confirmation overwrites them all with the dialog's choices.
    ''' </summary>
    Public m_b기존자료갱신 As Boolean = False
    Public m_b부가세포함단가 As Boolean = False
    Public m_b운반비추가 As Boolean = True
    ''' <summary>
    ''' Default unit shipping charge, passed to importHTML when the shipping-charge option is on.
    ''' </summary>
    Public m_d운반비단가 As Double = 2500.0
    Public m_b추가할인금추가 As Boolean = True
    Public m_b사용적립금추가 As Boolean = True
    Public m_b사용쿠폰추가 As Boolean = True

    Public m_b인증여부 As Boolean = False
    Dim m_bFirstRun As Boolean = True

    '############################################

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose, never from the finalizer path.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Runs a full import pass. Search results refresh only if the dialog was confirmed and no
    ''' row's import returned False or threw.
    ''' </summary>
    Private Sub process매출자료가져오기()
        Dim _retStr As Boolean

        Dim 화면 As New ImportOptionsForm
        Dim iRow As Integer
        Dim _retBool As Boolean = False
        Dim 거래처명 As String
        Dim 대표자명 As String

        Dim _url As String
        Dim _구분, _주문번호, _시작일자, _종료일자 As String
        Try
            ' The preload grid stays hidden unless an import fails, so it only appears when there
            ' is a failure to inspect.
            spreadPreload.Visible = False

            화면.m_str거래구분 = cb거래구분.Value
            화면.dt시작일자.Value = Me.dt시작일자.Value
            화면.dt종료일자.Value = Me.dt종료일자.Value
            화면.ShowDialog()

            ' Nothing is imported and no refresh runs if the dialog was closed without confirming.
            If 화면.m_bSelected Then
                m_b기존자료갱신 = 화면.m_b기존자료갱신
                m_b부가세포함단가 = 화면.m_b부가세포함단가
                m_b운반비추가 = 화면.m_b운반비추가
                m_d운반비단가 = 화면.m_d운반비단가
                m_b추가할인금추가 = 화면.m_b추가할인금추가
                m_b사용적립금추가 = 화면.m_b사용적립금추가
                m_b사용쿠폰추가 = 화면.m_b사용쿠폰추가

                Me.Cursor = Cursors.WaitCursor

                With 화면.spread아이디.ActiveSheet
                    For iRow = 0 To .RowCount - 1
                        ' Column 0 is a checkbox, so its text reads "true" or "false". Unchecked
                        ' rows are skipped.
                        If Trim(.Cells.Item(iRow, 0).Text()).ToLower = "true" Then
                            _구분 = Trim(.Cells.Item(iRow, 1).Text)

                            거래처명 = Trim(.GetValue(iRow, 2))
                            ' A blank store name ends the whole loop, not just this row, so any
                            ' checked rows below the first blank name are never imported.
                            If 거래처명 = "" Then
                                Exit For
                            End If

                            대표자명 = Trim(.Cells.Item(iRow, 3).Value)

                            ' importHTML receives the store name and representative joined by a
                            ' comma in its url argument. For example, "StoreA" and "Kim" become
                            ' "StoreA,Kim".
                            _url = 거래처명 & "," & 대표자명
                            _주문번호 = Trim(.Cells.Item(iRow, 4).Text)


                            ' Every row uses the dialog's date range in short-date form, not the
                            ' dates on this form.
                            _시작일자 = 화면.dt시작일자.Value.ToShortDateString
                            _종료일자 = 화면.dt종료일자.Value.ToShortDateString

                            With m_매출주문서
                                _retStr = .importHTML(spreadPreload, spreadProducts, cb거래구분.Value, _구분, _url, _주문번호, _시작일자, _종료일자,
                                                      m_b기존자료갱신, m_b부가세포함단가, m_b운반비추가, m_d운반비단가, m_b추가할인금추가,
                                                      m_b사용적립금추가, m_b사용쿠폰추가)
                            End With
                            ' On the first failure the loop stops and _retBool stays False. Rows
                            ' already imported remain, but the search is not refreshed.
                            If _retStr = False Then
                                spreadPreload.Visible = True
                                GoTo _exit
                            End If
                        End If
                    Next
                    ' Reached only when the loop runs to its end or meets a blank store name.
                    _retBool = True
                End With
            End If
_exit:
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            _retBool = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        Finally
            화면.Dispose()
        End Try
        ' The cursor is reset here as well as in the Catch, so the GoTo exit path also restores
        ' it.
        Me.Cursor = Cursors.Default
        If _retBool Then
            Call process검색()
        End If
    End Sub

    Private Sub process엑셀파일로저장()

    End Sub

    Private Sub process미리보기()

    End Sub

    Private Sub process인쇄()

    End Sub

    Private Sub process닫기()
        Close()

    End Sub


    ''' <summary>
    ''' Opens the product-matching screen modally with this screen's caller id. This is where
    ''' unmatched products flagged by check상품매칭 get linked.
    ''' </summary>
    Private Sub process종합쇼핑몰상품정보()
        Try
            Dim 화면 As New ProductMatchForm2
            화면.m_strCallerID = getScrId(SCR_ID)
            화면.ShowDialog()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the account-mapping screen modally. Its records feed m_은행계좌 in check은행및카드매칭.
    ''' </summary>
    Private Sub process종합쇼핑몰계좌정보()
        Try
            Dim 화면 As New AccountInfoForm
            화면.m_strCallerID = getScrId(SCR_ID)
            화면.ShowDialog()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the card-mapping screen modally. Its records feed m_신용카드 in check은행및카드매칭.
    ''' </summary>
    Private Sub process종합쇼핑몰카드정보()
        Try
            Dim 화면 As New CardInfoForm
            화면.m_strCallerID = getScrId(SCR_ID)
            화면.ShowDialog()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Fails when any product row's column 0 reads "false". It then resets the order row's
    ''' checkbox, highlights the first unmatched product row and tells the user.
    ''' </summary>
    Private Function check상품매칭(ByVal row As Integer, ByVal col As Integer) As Boolean
        Dim _retBool As Boolean = True
        Dim iRow As Integer
        Dim _str매칭여부 As String

        With spread매출상품.ActiveSheet
            ' The loop exits early, so iRow is left pointing at the first unmatched row for the
            ' highlight below.
            For iRow = 0 To .RowCount - 1
                ' The "S" argument to checknull is used when reading column 0 as text for the
                ' comparison.
                _str매칭여부 = Trim(checknull(.GetValue(iRow, 0), "S")).ToLower
                If _str매칭여부 = "false" Then
                    Exit For
                End If
            Next
        End With

        If _str매칭여부 = "false" Then
            _retBool = False
            ' The checkbox the user just ticked is set back to unchecked so the grid shows no
            ' approval.
            spread매출주문서.ActiveSheet.Cells.Item(row, col).Formula = "False"
            spread매출주문서.Refresh()

            spread매출상품.ActiveSheet.Rows(iRow).BackColor = Color.LightPink
            MsgBox("승인하기 전에 먼저 <종합쇼핑몰상품정보> 버튼을 클릭하여 만상의 상품을 찾아 연결(매칭) 하십시오.", MsgBoxStyle.Information)
        End If

        Return _retBool
    End Function

    ''' <summary>
    ''' Compares the order's total (column 13 of the order row) with the sum of column 6 over all
    ''' product rows. For example, items of 10000 and 2500 sum to 12500, which passes against a
    ''' total of 12500. The comparison is exact on Double values, so any difference fails.
    ''' </summary>
    Private Function check상품합계(ByVal row As Integer, ByVal col As Integer) As Boolean
        Dim _retBool As Boolean = True
        Dim iRow As Integer

        Dim _d결제금액 As Double = 0.0
        Dim _d합계금액 As Double = 0.0

        With spread매출주문서.ActiveSheet
            _d합계금액 = CDbl(checknull(.GetValue(row, 13), "D"))
        End With

        With spread매출상품.ActiveSheet
            For iRow = 0 To .RowCount - 1
                _d결제금액 = _d결제금액 + CDbl(checknull(.Cells.Item(iRow, 6).Text, "D"))
            Next
        End With

        If _d결제금액 <> _d합계금액 Then
            _retBool = False
            spread매출주문서.ActiveSheet.Cells.Item(row, col).Formula = "false"
            spread매출주문서.Refresh()

            MsgBox("결제금액이 품목의 합계금액과 일치하지 않습니다." & vbCrLf & vbCrLf & _
                    "결제금액[" & cls작업환경.format_internal(_d합계금액) & "], 품목합계금액[" & cls작업환경.format_internal(_d결제금액) & "]" & vbCrLf, MsgBoxStyle.Exclamation)
        End If

        Return _retBool
    End Function

    ''' <summary>
    ''' Needs a mapped bank account, or failing that a mapped card, unless the payment type in
    ''' column 14 is "현금" or "외상". It returns False at once if either record lookup fails.
    ''' </summary>
    Private Function check은행및카드매칭(ByVal row As Integer, ByVal col As Integer) As Boolean
        Dim _retBool As Boolean = True

        Dim _str만상은행코드 As String
        Dim _str시작화면 As String
        Dim _str카드번호 As String
        Dim _str은행명 As String
        Dim 상점명 As String
        With spread매출주문서.ActiveSheet
            상점명 = Trim(.GetValue(row, 1))
            _str시작화면 = Trim(.Cells.Item(row, 14).Text)
            _str은행명 = Trim(.Cells.Item(row, 15).Text)
            _str카드번호 = Trim(.Cells.Item(row, 16).Text)

            _str만상은행코드 = ""
            With m_은행계좌
                .상점명 = 상점명
                .은행명 = _str은행명
                .계좌번호 = _str은행명
                _retBool = .read레코드()
                If Not _retBool Then Return False

                ' A bank record lacking either mapped field counts as unmatched, which makes the
                ' card lookup below run.
                If .만상_은행코드 = "" Or .만상_개설번호 = "" Then
                    _str만상은행코드 = "false"
                End If
            End With

            With m_신용카드
                .상점명 = 상점명
                ' The card is consulted only when the bank is unmatched. A fully mapped card
                ' clears the flag set by the bank check.
                If _str만상은행코드 = "false" Then
                    _str만상은행코드 = ""

                    .카드명 = _str카드번호
                    .카드번호 = _str카드번호
                    _retBool = .read레코드()
                    If Not _retBool Then Return False

                    If .만상_카드구분 = "" Or .만상_카드번호 = "" Then
                        _str만상은행코드 = "false"
                    End If
                End If
            End With

            ' Cash and credit-sale rows skip the mapping requirement. Any other payment type fails
            ' when neither a bank nor a card is mapped.
            Select Case _str시작화면
                Case "현금", "외상"
                Case Else
                    If _str만상은행코드 = "false" Then
                        _retBool = False
                        .Cells.Item(row, col).Formula = "False"
                        spread매출주문서.Refresh()
                        MsgBox("승인하기 전에 먼저 <쇼핑몰은행계좌> 또는 <쇼핑몰신용카드> 버튼을 클릭하여" & vbCrLf & _
                                    cls작업환경.프로그램명 & "의 은행계좌 또는 신용카드와 연결(매칭) 하십시오.", MsgBoxStyle.Exclamation)
                    End If
            End Select
        End With

        Return _retBool
    End Function


    ''' <summary>
    ''' Handles a click on column 19 (approval) or column 20 (cancel). Any other column falls
    ''' through the Select and does nothing.
    ''' </summary>
    Private Sub process승인취소(ByVal row As Integer, ByVal col As Integer)
        Dim _retValue As Boolean = False
        Dim _str승인 As String

        Try
            With spread매출주문서.ActiveSheet
                ' 관련 Validation을 하고 이상이 없으면 처리
                Select Case col
                    Case 19   ' 승인/승인취소
                        '승인여부 <--> 승인취소 양방향 처리
                        _str승인 = Trim(.Cells.Item(row, col).Text).ToLower
                        If _str승인 = "false" Then
                            ' Failure to read the order record leaves the grid as the user set it.
                            _retValue = m_매출주문서.read레코드()
                            If Not _retValue Then
                                Exit Sub
                            End If
                            If m_매출주문서.승인여부 = "Y" Then
                                With m_매출주문서
                                    ' The voucher key date is built as a four-digit year followed
                                    ' by two-digit month and day, taken from the order's approval
                                    ' date.
                                    m_Sale.sale_date = Format(.승인일자.Year, "0000") & Format(.승인일자.Month, "00") & Format(.승인일자.Day, "00")
                                    m_Sale.sale_no = .승인번호
                                End With

                                _retValue = m_Sale.read레코드()
                                If Not _retValue Then
                                    .Cells.Item(row, col).Formula = "true"
                                    spread매출주문서.Refresh()
                                    Exit Sub
                                End If

                                ' If batch processing has already approved or cancelled the
                                ' voucher, the approval is locked. The checkbox is re-ticked and
                                ' the handler stops.
                                If m_Sale.approve_def = "1" Or m_Sale.cancel_def = "1" Then
                                    .SetFormula(row, col, "True")
                                    spread매출주문서.Refresh()
                                    MsgBox("매출전표 일괄처리에서 이미 승인 또는 취소 처리된 자료이기 때문에" & vbCrLf & _
                                    "승인을 무효화할 수 없습니다.", MsgBoxStyle.Information)
                                    Exit Sub
                                End If

                                .Cells.Item(row, 19).BackColor = Color.LightBlue
                                .Cells.Item(row, 32).Text = "Y"
                            Else
                                .Cells.Item(row, 19).BackColor = Color.White
                                .Cells.Item(row, 32).Text = ""
                            End If
                            ' Re-asserts the unchecked state. If the stored order is cancelled,
                            ' the cancel checkbox is ticked again to match.
                            .Cells.Item(row, col).Formula = "False"
                            If m_매출주문서.취소여부 = "Y" Then
                                .Cells.Item(row, 20).Formula = "True"
                            End If
                        Else
                            ' Approval continues only when both column 18 and column 5 are
                            ' non-empty.
                            If Trim(.Cells.Item(row, 18).Text) = "" Or _
                                Trim(.Cells.Item(row, 5).Text) = "" Then
                                MsgBox("배송완료일과 주문일자 모두 지정되지 않았습니다.", MsgBoxStyle.Exclamation)
                                .SetFormula(row, col, "False")
                                spread매출주문서.Refresh()
                                Exit Sub
                            End If

                            ' The checks run in order, and the first failure stops the handler
                            ' after resetting the checkbox itself.
                            If Not check상품매칭(row, col) Then
                                Exit Sub
                            End If

                            If Not check상품합계(row, col) Then
                                Exit Sub
                            End If

                            If Not check은행및카드매칭(row, col) Then
                                Exit Sub
                            End If

                            _retValue = m_매출주문서.read레코드()
                            If Not _retValue Then
                                Exit Sub
                            End If

                            '                           승인 <--> 승인취소
                            If m_매출주문서.승인여부 = "Y" Then
                                .Cells.Item(row, 19).BackColor = Color.White
                                .Cells.Item(row, 32).Text = ""
                            Else
                                .Cells.Item(row, 19).BackColor = Color.Linen
                                .Cells.Item(row, 32).Text = "Y"
                            End If
                            .Cells.Item(row, col).Formula = "True"
                            ' Ticking approval always unticks cancel, so the two checkboxes are
                            ' not both shown as ticked after this handler.
                            .Cells.Item(row, 20).Formula = "False"

                        End If
                    Case 20   ' 승인/승인취소
                        '승인여부 <--> 승인취소 양방향 처리
                        _str승인 = Trim(.Cells.Item(row, col).Text).ToLower
                        ' Cancel was just unchecked. If the read fails, the box is re-ticked.
                        If _str승인 = "false" Then
                            _retValue = m_매출주문서.read레코드()
                            If Not _retValue Then
                                .Cells.Item(row, col).Formula = "true"
                                spread매출주문서.Refresh()
                                Exit Sub
                            End If
                            .Cells.Item(row, col).Formula = "False"
                            If m_매출주문서.취소여부 = "Y" Then
                                .Cells.Item(row, col).BackColor = Color.Linen
                                .Cells.Item(row, 32).Text = "Y"
                            Else
                                .Cells.Item(row, col).BackColor = Color.White
                                .Cells.Item(row, 32).Text = ""
                            End If
                            ' An order stored as approved gets its approval box ticked again and
                            ' its marker cleared.
                            If m_매출주문서.승인여부 = "Y" Then
                                .Cells.Item(row, 19).Formula = "True"
                                .Cells.Item(row, 32).Text = ""
                            End If
                        Else
                            _retValue = m_매출주문서.read레코드()
                            If Not _retValue Then   '화면에서 취소여부를 체크했으나, 최종 확인 처리가 실패된 경우
                                .Cells.Item(row, col).Formula = "False"
                                spread매출주문서.Refresh()
                                Exit Sub
                            End If

                            ' (종합쇼핑) 승인처리가 되어 (전표) 있는 경우
                            If m_매출주문서.승인여부 = "Y" Then
                                With m_매출주문서
                                    m_Sale.sale_date = Format(.승인일자.Year, "0000") & Format(.승인일자.Month, "00") & Format(.승인일자.Day, "00")
                                    m_Sale.sale_no = .승인번호
                                End With
                                _retValue = m_Sale.read레코드()
                                If Not _retValue Then
                                    .Cells.Item(row, col).Formula = "False"
                                    spread매출주문서.Refresh()
                                    Exit Sub
                                End If

                                If m_Sale.approve_def = "1" Or m_Sale.cancel_def = "1" Then
                                    .Cells.Item(row, col).Formula = "False"
                                    spread매출주문서.Refresh()
                                    MsgBox("매출전표 일괄처리에서 이미 승인 또는 취소 처리한 자료이기 때문에" & vbCrLf & _
                                    "취소 처리할 수 없습니다.", MsgBoxStyle.Information)
                                    Exit Sub
                                Else
                                    ' Cancelling removes the approval tick.
                                    .Cells.Item(row, 19).Formula = "False"
                                End If
                            End If

                            ' Red with marker "Y" shows a new cancellation. An order already
                            ' stored as cancelled is shown white with no marker.
                            If m_매출주문서.취소여부 = "Y" Then
                                .Cells.Item(row, col).BackColor = Color.White
                                .Cells.Item(row, 32).Text = ""
                            Else
                                .Cells.Item(row, col).BackColor = Color.Red
                                .Cells.Item(row, 32).Text = "Y"
                            End If
                            .Cells.Item(row, col).Formula = "True"

                        End If
                End Select
            End With

            _retValue = True
        Catch ex As Exception
            _retValue = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

End Class
