' Drives the voucher list's toolbar actions: bulk card-to-credit edits, viewing, discarding,
' viewing a voucher's earlier version or its properties, searching, and printing a trade
' statement. Most actions first check that their toolbar tool is enabled and that the list has
' rows. Each then works through the shared m_전표 object, which holds the selected row, either
' through getValuespread전표리스트 or through direct cell reads. The fields are handed to a dialog or
' to m_전표's own database methods. process폐기 runs the discard of the voucher, its invoice records
' and any partner-site counterpart inside one transaction, and process검색 rebuilds the list while
' keeping the active row where possible.
Option Strict Off
Option Explicit On 

Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread

Imports TALBENEX.Dialog

Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core

Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTabbedMdi
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinDock
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinGrid.ExcelExport


Partial Public Class VoucherListForm
    Inherits System.Windows.Forms.Form

#Region "모듈 내 변수 선언"

#End Region

#Region "폐기된 전표 일괄수정"

    ''' <summary>
    ''' Walks every listed row, not only the selected one, loading date, number, type and card
    ''' amount into m_전표. For each sales voucher with a nonzero number and a nonzero card amount, it
    ''' opens the edit form. The discarded check at the top tests m_전표 as last displayed, which is
    ''' the active row, not each row the loop visits.
    ''' </summary>
    Private Sub process전표일괄수정()

        Try
            If Me.ToolbarsManager.Tools("수정").SharedProps.Enabled = False Then Exit Sub

            If spread전표리스트.ActiveSheet.RowCount <= 0 Then
                MsgBox("검색된 전표가 없습니다." + vbCrLf + _
                        "전표를 검색한 후에 실행하십시오.", _
                        MsgBoxStyle.Exclamation)
                Exit Sub
            End If


            If Me.m_전표.폐기여부 = "Y" Then
                MsgBox("폐기된 전표는 수정할 수 없습니다.", MsgBoxStyle.Information)
                Exit Sub
            End If

            If MsgBox("이 작업은 매출전표의 카드결제를 외상으로 일괄변경하기 위한 것입니다." + vbCrLf + vbCrLf + _
                        "작업이 완료되면 원래대로 복원할 수 없습니다." + vbCrLf + vbCrLf + _
                        "정말로 실행하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) = MsgBoxResult.No Then
                Exit Sub
            End If


            ' One form instance is reused for every matching row and shown modally, so rows are
            ' handled strictly one after another.
            Dim dlg전표등록 As New PurchaseSalesVoucherForm2
            With dlg전표등록

                Dim i As Integer
                Dim strWorkType As String

                Dim sheet전표리스트 As FarPoint.Win.Spread.SheetView = Me.spread전표리스트.ActiveSheet

                strWorkType = cls작업종류.수정

                With sheet전표리스트
                    For i = 0 To .RowCount - 1

                        ' If the column 9 text is not a date after checknull, Date.Parse throws
                        ' and the catch ends the loop; rows edited before that point stay edited.
                        Me.m_전표.거래일자 = Date.Parse(cls공통.checknull(.Cells(i, 9).Text, "S"))
                        Me.m_전표.전표번호 = cls공통.checknull(.Cells(i, 11).Text, "N")
                        ' The voucher type is part 1 of the column 13 text as split by
                        ' getSplitValue, compared below with cls전표종류.매출.
                        Me.m_전표.전표종류 = cls공통.getSplitValue(.Cells(i, 13).Text, 1)
                        Me.m_전표.카드금액 = cls공통.checknull(.Cells(i, 26).Text, "D")

                        ' 폐기되지 않은 매출전표의 카드결제를 외상으로 일괄수정한다.
                        If Me.m_전표.전표번호 <> 0 And _
                            Me.m_전표.전표종류 = cls전표종류.매출 And _
                                    Me.m_전표.카드금액 <> 0 Then

                            With dlg전표등록
                                .Left = Me.Left + ((Me.Width - .Width) / 2)
                                ' The form is centred horizontally and its bottom is aligned with
                                ' this form's bottom. For example, Top 100, Height 700 and a form
                                ' Height of 500 give a Top of 100 + 200 = 300.
                                .Top = Me.Top + (Me.Height - .Height)
                            End With

                            dlg전표등록.Text = "2120-매입/매출전표 " + strWorkType

                            dlg전표등록.m_거래일자 = Me.m_전표.거래일자
                            dlg전표등록.m_전표번호 = Me.m_전표.전표번호
                            dlg전표등록.m_str전표종류 = Me.m_전표.전표종류
                            dlg전표등록.m_str작업종류 = strWorkType
                            dlg전표등록.m_strCallerID = "2102"

                            ' These two flags are the only difference from an ordinary edit call;
                            ' the confirmation message above describes their combined effect as
                            ' turning card payment into credit.
                            dlg전표등록.m_b자동저장 = True

                            dlg전표등록.m_b외상처리 = True

                            dlg전표등록.ShowDialog()
                        End If
                    Next
                End With

                ' The list is rebuilt so that edited rows show new values; process검색 keeps the
                ' previous active row index if it still exists.
                process검색()

                sheet전표리스트 = Nothing

            End With

        Catch excp As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", excp, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Opens whatever m_전표 currently holds in view mode without re-reading the row, so it relies on
    ''' the row having been displayed already.
    ''' </summary>
    Private Sub process조회()
        Try
            If Me.ToolbarsManager.Tools("조회").SharedProps.Enabled = False Then Exit Sub

            If Me.spread전표리스트.ActiveSheet.RowCount <= 0 Then Exit Sub

            process전표(Me.m_전표.전표종류, cls작업종류.조회)

        Catch excp As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", excp, 0)
        End Try

    End Sub

    Private Sub process옮김()
        MsgBox("지원되지 않는 기능입니다.", MsgBoxStyle.OKOnly)
    End Sub

    ''' <summary>
    ''' Discards the active row's voucher after three checks: no issued e-invoice, not already
    ''' discarded, and user confirmation. It also takes a reason from DiscardForm. The own-site
    ''' discard and any partner-site discard share one transaction; the row is removed from the list
    ''' only after commit.
    ''' </summary>
    Private Sub process폐기()
        Dim nRowIndex As Integer

        Dim str관련DB명 As String = ""
        Dim b전표폐기작업시작 As Boolean = False

        ' This single invoice object serves both the own-site and the partner delete; its DB name
        ' and owner are set from m_전표 before each use.
        Dim cls계산서 As cls계산서발행대장 = New cls계산서발행대장("")
        Dim str거래일자, str전표종류, str전표번호 As String


        Try
            If Me.ToolbarsManager.Tools("폐기").SharedProps.Enabled = False Then Exit Sub

            With Me.spread전표리스트.ActiveSheet
                If .RowCount <= 0 Then Exit Sub

                ' m_전표 is loaded from the active row, while columns 29, 2 and 3 are read
                ' separately for the e-invoice check below.
                nRowIndex = .ActiveRowIndex
                getValuespread전표리스트(nRowIndex)

                str전표번호 = cls공통.checknull(.Cells(nRowIndex, 29).Text, "S")

                str거래일자 = cls공통.getSplitValue(.Cells(nRowIndex, 2).Text, 1)

                str전표종류 = cls공통.getSplitValue(.Cells(nRowIndex, 3).Text, 1)
            End With

            ' 매입이나 매출이면서 전자세금계산서 번호가 존재하면
            ' 계산서 발행상황이 발행취소된 상태인 지를 검사한다.
            Select Case str전표종류
                ' Types "60" and "99" skip the e-invoice check entirely.
                Case "60", "99"

                Case Else
                    ' For other types with a column 29 value, the issuance ledger is read by that
                    ' value; a nonempty 발행코드_PubCode blocks the discard until issuance is
                    ' cancelled.
                    If str전표번호 <> "" Then
                        Dim cls발행대장 As cls계산서발행대장 = New cls계산서발행대장(SCR_ID)
                        cls발행대장.read레코드(SCR_ID, str전표번호)
                        If cls발행대장.발행코드_PubCode <> "" Then
                            MsgBox("전자세금계산서가 발행된 상태이므로 전표를 폐기할 수 없습니다." + vbCrLf + vbCrLf + _
                                    "EB상태를 확인하시고 계산서 발행을 취소하려면 발행취소 작업을 실행하십시오." + vbCrLf + vbCrLf + _
                                    "계산서 발행취소 후에 전표를 폐기할 수 있습니다.", _
                                    MsgBoxStyle.Exclamation)
                            Exit Sub
                        End If
                    End If
            End Select

            If Me.m_전표.폐기여부 = "Y" Then
                MsgBox("이미 폐기된 자료입니다.", MsgBoxStyle.Information)
                Exit Sub
            End If

            If MsgBox("전표를 폐기하면 폐기된 전표는 복원할 수 없으나 조회는 가능합니다." + vbCrLf + vbCrLf + _
                        " 정말로 폐기하겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) = MsgBoxResult.No Then
                Exit Sub
            End If

            ' The reason form is centred both ways; with a form Height of 700 and a dialog Height
            ' of 300, Top is Me.Top + 200. Nothing happens unless m_b진행 is set when it closes.
            Dim dlg폐기사유 As New DiscardForm

            With dlg폐기사유

                .Left = Me.Left + ((Me.Width - .Width) / 2)
                .Top = Me.Top + (Me.Height - .Height) / 2

                dlg폐기사유.ShowDialog()

                If .m_b진행 Then
                    Me.Cursor = Cursors.WaitCursor

                    ' The flag set next records an open transaction, so exactly one of commit, the
                    ' catch rollback or the rollback after End Try ends it.
                    beginTrans()

                    b전표폐기작업시작 = True

                    With Me.m_전표
                        ' These are blanked for the own voucher's remark update and delete; the
                        ' partner step later fills them from m_타사업장 instead.
                        .DB명 = ""
                        .DB소유자 = ""
                        ' The reason is appended to the remark, so "ABC" with the reason "중복"
                        ' becomes "ABC/중복".
                        .비고 += "/" + dlg폐기사유.ed폐기사유.Text
                        .update비고("")
                    End With

                    ' Exit Try leaves the flag set, so the rollback after End Try also undoes the
                    ' remark update just made.
                    If Me.m_전표.delete전표(SCR_ID, False) = False Then
                        Exit Try
                    Else

                        Select Case Me.m_전표.전표종류

                            ' Invoice records are deleted by date and number only for 매입, 매출 and
                            ' AS선출고; a failed delete aborts through the same rollback path.
                            Case cls전표종류.매입, cls전표종류.매출, cls전표종류.AS선출고

                                cls계산서.DB명 = Me.m_전표.DB명
                                cls계산서.DB소유자 = Me.m_전표.DB소유자

                                If cls계산서.delete레코드BY전표번호(Me.m_전표.거래일자, Me.m_전표.전표번호) = False Then
                                    Exit Try
                                End If
                        End Select
                    End If

                    ' 같은 사업장으로부터 매입키한 전표나 같은 사업장으로 매출을 처리한 전표에 대한 작업이 필요.
                    Dim m_전표copy As cls전표 = New cls전표("")
                    ' The snapshot lets m_전표 be repointed at the partner database and then
                    ' restored on both the success and failure paths.
                    Me.m_전표.copyTo(m_전표copy)
                    Dim n거래처코드길이 As Integer = Me.m_전표.거래처코드.Length
                    Dim str거래처코드앞3문자 As String = ""
                    ' Guards Substring against customer codes shorter than three characters.
                    If n거래처코드길이 >= 3 Then
                        str거래처코드앞3문자 = Me.m_전표.거래처코드.Substring(0, 3)
                    End If
                    If str거래처코드앞3문자 = "$BP" And Me.m_전표.타사업장전표번호 <> 0 Then
                        Me.m_타사업장.사업장코드 = Me.m_전표.거래처코드
                        ' The site code is the customer code with every "$" removed, so "$BP01" is
                        ' looked up as "BP01".
                        Me.m_타사업장.사업장코드 = Me.m_타사업장.사업장코드.Replace("$", "")
                        Me.m_타사업장.read레코드(Me.m_타사업장.사업장코드)
                        If Me.m_타사업장.DB명 <> "" Then
                            str관련DB명 = Me.m_타사업장.DB명
                            If Me.m_타사업장.DB소유자명 <> "" Then
                                str관련DB명 += "." + Me.m_타사업장.DB소유자명
                            End If
                            str관련DB명 += "."
                        End If
                        Me.m_전표.DB명 = Me.m_타사업장.DB명
                        Me.m_전표.DB소유자 = Me.m_타사업장.DB소유자명
                        ' m_전표 now addresses the partner database and the partner voucher number.
                        Me.m_전표.전표번호 = Me.m_전표.타사업장전표번호
                        ' If the partner voucher cannot be read, the partner step is skipped
                        ' without a message and the own-site discard still commits.
                        If Me.m_전표.read레코드() Then
                            With Me.m_전표
                                .비고 += "/" + dlg폐기사유.ed폐기사유.Text
                                .update비고("")
                            End With
                            ' A failed partner delete skips the commit, and the rollback after End
                            ' Try takes back the own-site discard too.
                            If Me.m_전표.delete전표(SCR_ID, False) Then
                                Select Case Me.m_전표.전표종류
                                    Case cls전표종류.매입, cls전표종류.매출
                                        cls계산서.DB명 = Me.m_전표.DB명
                                        cls계산서.DB소유자 = Me.m_전표.DB소유자
                                        ' Unlike the own-site step, the result of this invoice
                                        ' delete is ignored, and AS선출고 is not included.
                                        cls계산서.delete레코드BY전표번호(Me.m_전표.거래일자, Me.m_전표.전표번호)

                                End Select
                            Else
                                ' Restores the own voucher before leaving, so m_전표 does not stay
                                ' pointed at the partner record.
                                m_전표copy.copyTo(Me.m_전표)
                                Exit Try
                            End If
                        End If
                        m_전표copy.copyTo(Me.m_전표)
                    End If

                    If b전표폐기작업시작 Then commitTrans()
                    b전표폐기작업시작 = False

                    ' The row is removed directly instead of re-searching; the flag was cleared
                    ' first, so nothing later rolls back.
                    Me.spread전표리스트.ActiveSheet.RemoveRows(nRowIndex, 1)

                End If
            End With

        Catch excp As Exception

            If b전표폐기작업시작 Then rollbackTrans()
            b전표폐기작업시작 = False

            ' The row was not removed, so m_전표 is reloaded from it to drop the remark and DB
            ' changes made in memory.
            getValuespread전표리스트(nRowIndex)

            disErrMsg(SCR_ID, "오류가 발생되었습니다.", "오류가 발생되어 전표를 폐기하지 못하였습니다." + vbCrLf + _
                        "자세한 오류 내용:" + vbCrLf + excp.ToString, 0)
        End Try

        ' Reached after normal completion or an Exit Try; the flag is still set only on the Exit
        ' Try path, which is then rolled back.
        If b전표폐기작업시작 Then rollbackTrans()
        b전표폐기작업시작 = False

        ' Every path after the wait cursor is set leaves through Exit Try or the catch, so this
        ' reset always runs for them.
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Temporarily swaps the previous version's date, number and type into m_전표, shows it, and then
    ''' copies the saved number fields back. Nothing happens when 이전전표번호 is 0.
    ''' </summary>
    Private Sub process수정전전표조회()
        Dim n전표번호 As New cls전표("")

        Try
            If Me.ToolbarsManager.Tools("조회").SharedProps.Enabled = False Then Exit Sub

            Me.m_전표.copy전표번호To(n전표번호)

            If Me.m_전표.이전전표번호 = 0 Then Exit Sub

            With Me.m_전표
                .거래일자 = .이전거래일자
                .전표번호 = .이전전표번호
                .전표종류 = .이전전표종류
            End With

            process전표(Me.m_전표.전표종류, cls작업종류.조회)

            n전표번호.copy전표번호To(Me.m_전표)

        Catch excp As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", excp, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current voucher's fields into Dialog2101, shows it modelessly if hidden, and
    ''' calls 속성표시 last so the dialog displays the values just set. Nothing happens if
    ''' EnsureDialog2101 fails.
    ''' </summary>
    Private Sub process속성조회()
        Try
            If EnsureDialog2101() = False Then Exit Sub

            With Me.m_전표
                Dialog2101.m_거래일자 = .거래일자
                Dialog2101.m_전표번호 = .전표번호
                Dialog2101.m_전표종류 = .전표종류
                Dialog2101.m_거래처명 = .거래처명
                Dialog2101.m_거래처코드 = .거래처코드
                Dialog2101.m_등록일자 = .등록일자
                Dialog2101.m_등록자 = .등록자
                Dialog2101.m_수정일자 = .최종수정일자
                Dialog2101.m_수정자 = .최종수정자
                Dialog2101.m_이전거래일자 = .이전거래일자
                Dialog2101.m_이전전표번호 = .이전전표번호
                Dialog2101.m_이전전표종류 = .이전전표종류
                Dialog2101.m_관련일자 = m_전표.관련일자
                Dialog2101.m_관련전표번호 = m_전표.관련전표번호
                Dialog2101.m_관련전표종류 = m_전표.관련전표종류
                Dialog2101.m_폐기여부 = .폐기여부
                Dialog2101.m_폐기일자 = .폐기일자
                Dialog2101.m_폐기자 = .폐기자
                Dialog2101.m_비고 = .비고
                Dialog2101.m_적요 = .적요

                If Dialog2101.Visible = False Then
                    Dialog2101.Show()
                End If

                Dialog2101.속성표시()

            End With

        Catch excp As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", excp, 0)
        End Try
    End Sub
#End Region

#Region "이벤트 처리기"
    Private Sub check검색어()
        Dim str검색어 As String

        str검색어 = Trim(Me.sed검색어.Text)

        If cls공통.한글문자포함(str검색어) = True Then

        End If
    End Sub

#End Region

#Region "검색로직"
    ''' <summary>
    ''' Records the active row before rebuilding, or -1 for an empty list, and restores it
    ''' afterwards. If the row is out of range, the last row is used: with row 7 active and 5 new
    ''' rows, row 4 becomes active. Returns False only when an exception occurs.
    ''' </summary>
    Private Function process검색() As Boolean
        Dim b As Boolean = True
        Dim n전표위치 As Integer
        n전표위치 = Me.spread전표리스트.ActiveSheet.ActiveRowIndex
        If Me.spread전표리스트.ActiveSheet.RowCount <= 0 Then
            n전표위치 = -1
        End If

        Try

            ' A search counts as activity, so the screen saver start time is reset.
            g_작업환경.화면보호기_시작시간 = Date.Now()

            Me.Cursor = Cursors.WaitCursor

            check검색어()

            displaySpread전표리스트()

            With Me.spread전표리스트.ActiveSheet
                If .RowCount > 0 Then
                    Me.spread전표리스트.Focus()

                    If n전표위치 >= 0 And n전표위치 <= (.RowCount - 1) Then
                        .ActiveRowIndex = n전표위치
                    Else
                        .ActiveRowIndex = .RowCount - 1
                    End If
                    display전표(.ActiveRowIndex)
                End If
            End With

        Catch excp As Exception
            b = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", excp, 0)
        End Try

        Me.Cursor = Cursors.Default

        Return b
    End Function
#End Region


    ''' <summary>
    ''' Loads only vouchers found by loadSpread합계금액불일치전표리스트 under the current conditions and the
    ''' discarded checkbox, shows the count, and always activates the last row.
    ''' </summary>
    Private Function process합계금액불일치검색() As Boolean
        Dim b검색 As Boolean = True

        Try
            ' DoEvents handling is off during the load and is turned back on after End Try, so it
            ' is restored on both the error and success paths.
            m_bDoEvents = False

            Me.Cursor = Cursors.WaitCursor

            get검색조건()

            lb전표개수.Text = ""

            b검색 = Me.m_전표.loadSpread합계금액불일치전표리스트(Me.spread전표리스트, Me.strFieldArray, _
                            33, Me.m_검색조건, schk폐기여부.Checked)
            If b검색 = False Then
                Exit Try
            End If

            lb전표개수.Text = CStr(Me.m_검색조건.n전표개수)

            If Me.spread전표리스트.ActiveSheet.RowCount > 0 Then
                Dim n전표위치 As Integer = Me.spread전표리스트.ActiveSheet.RowCount - 1
                Me.spread전표리스트.ActiveSheet.ActiveRowIndex = n전표위치
                display전표(n전표위치)
            End If

        Catch excp As Exception
            Me.Cursor = Cursors.Default
            b검색 = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", excp, 0)
        End Try

        Me.Cursor = Cursors.Default
        m_bDoEvents = True

        Return b검색

    End Function


    ''' <summary>
    ''' Returns True only when the goods list has rows and none has a positive column 8 quantity; an
    ''' empty list returns False.
    ''' </summary>
    Private Function 상품환출전표검사() As Boolean

        Dim i As Integer

        Dim sheet상품정보 As FarPoint.Win.Spread.SheetView = Me.spread상품리스트.Sheets(0)

        If sheet상품정보.RowCount <= 0 Then
            Return False
        End If

        With sheet상품정보
            Dim m_n출고량 As Double
            For i = 0 To .RowCount - 1
                m_n출고량 = cls공통.checknull(.Cells(i, 8).Text, "D")
                If m_n출고량 > 0 Then
                    Return False          ' 환출전표가 아님
                End If
            Next
        End With

        sheet상품정보 = Nothing

        Return True

    End Function


    ''' <summary>
    ''' Builds a trade statement from the active voucher and its customer master record and passes
    ''' it to a new print form for the given printer. Only the listed voucher types are printable.
    ''' </summary>
    Private Sub process명세서(ByVal str프린터명 As String)


        If Me.ToolbarsManager.Tools("명세서").SharedProps.Enabled = False Then Exit Sub

        If Me.spread전표리스트.ActiveSheet.RowCount <= 0 Then Exit Sub

        Try
            Dim nRowIndex As Integer

            nRowIndex = Me.spread전표리스트.ActiveSheet.ActiveRowIndex
            getValuespread전표리스트(nRowIndex)

            With Me.m_전표

                Select Case .전표종류
                    Case cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.사업장출고, cls전표종류.사업장입고, _
                            cls전표종류.AS출고, cls전표종류.AS교체, _
                            cls전표종류.데모위탁, cls전표종류.판매위탁, _
                            cls전표종류.매입, cls전표종류.데모수탁, cls전표종류.판매수탁, _
                            cls전표종류.AS입고

                        ' 거래명세서를 출력할 수 있는 전표임.


                    Case Else
                        ' 거래명세서를 출력할 수 없는 전표임.
                        MsgBox("거래명세서를 출력할 수 없는 전표입니다.", MsgBoxStyle.Exclamation)
                        Exit Sub
                End Select

            End With


            Dim cls대리점 As cls거래처마스터


            cls대리점 = New cls거래처마스터("")

            ' If there is no customer master record, the method exits without a message.
            If cls대리점.get레코드(Me.m_전표.거래처코드) = False Then
                Exit Sub
            End If

            ' 대리점의 전표번호는 거래처의 현 미수금임.
            ' 따라서 폐기여부가 포함된 미수금 파일을 읽는다.
            ' 이 작업은 어짜피 폐기여부가 포함된 미수금파일을 읽는 작업이므로
            ' 별도의 루틴파일로 분리하든지 실시간으로 가지고 오는 수 밖에 없다.
            ' 고로 실시간으로 가지고 온다.
            cls대리점.외상잔액.get현잔액(Me.m_전표.거래처코드)


            Dim cls명세서 As cls거래명세서
            cls명세서 = New cls거래명세서()
            With cls명세서

                .거래처코드 = Me.m_전표.거래처코드
                .사업자번호 = cls대리점.사업자번호
                .상호 = Trim(cls대리점.상호)

                ' 거래처명이 없을 경우 상호로 대체
                .거래처명 = Trim(Me.m_전표.거래처명)
                ' When the voucher has no customer name, the trade name is used instead.
                If .거래처명 = "" And .상호 <> "" Then
                    .거래처명 = .상호
                End If

                .대표자 = cls대리점.대표자명
                .전화 = cls대리점.전화
                .긴급전화 = cls대리점.긴급전화

                .담당자명 = cls대리점.담당자명
                .담당자전화 = cls대리점.담당자내선번호
                .담당자긴급전화 = cls대리점.담당자긴급전화

                .영업담당자 = cls대리점.고객담당자

                .팩스 = cls대리점.팩스

                .주소 = Trim(cls대리점.주소)

                ' 영업소주소 추가
                If .주소 = "" And Trim(cls대리점.사업장주소) <> "" Then
                    .주소 = Trim(cls대리점.사업장주소)
                End If

                .합계금액 = Me.m_전표.합계금액

                ' Any nonzero VAT, including a negative amount, marks the statement as
                ' VAT-inclusive.
                .b부가세포함 = False
                If Me.m_전표.부가세 <> 0 Then
                    .b부가세포함 = True
                End If

                .외상금액 = Me.m_전표.외상금액
                .현금금액 = Me.m_전표.현금금액
                .은행금액 = Me.m_전표.은행금액

                .카드금액 = Me.m_전표.카드금액
                .어음금액 = Me.m_전표.어음금액
                .운반비 = Me.m_전표.운반비

                .수리비 = 0

                ' A repair charge is set only for AS출고 vouchers, and it is taken from 카드수수료.
                If Me.m_전표.전표종류 = cls전표종류.AS출고 Then
                    .수리비 = Me.m_전표.카드수수료
                End If

                If .운반비 <> 0 Then
                    ' Freight is added to the printed total, so 100,000 plus 5,000 freight prints
                    ' 105,000.
                    .합계금액 += .운반비
                End If

                ' Receivable balance less payable balance. With 외상매출차변 500,000, 외상매출대변 300,000,
                ' 외상매입대변 150,000 and 외상매입차변 50,000, the result is 200,000 - 100,000 = 100,000.
                .외상잔액 = _
                        cls대리점.외상잔액.외상매출차변 - cls대리점.외상잔액.외상매출대변 - _
                        (cls대리점.외상잔액.외상매입대변 - cls대리점.외상잔액.외상매입차변)
                .결제일자 = cls대리점.여신한도.결제일자
                .약정결제일 = cls대리점.여신한도.약정결제일

                ' The order number is read from the remark at the last "/" index. For "A/B/C",
                ' UBound gives index 2; a remark without "/" gives index 0.
                .주문번호 = cls공통.getSplitValue(Me.m_전표.비고, "/", UBound(Me.m_전표.비고.Split("/"c)))
                .거래일자 = Me.m_전표.거래일자.ToShortDateString()

                .전표번호 = Me.m_전표.전표번호
                .전표종류 = Me.m_전표.전표종류

                .b카드매출 = False
                If Me.m_전표.카드금액 <> 0 Then
                    .b카드매출 = True
                End If
                .카드명 = Me.m_전표.카드명

                .b계좌입금 = False
                If Me.m_전표.은행금액 <> 0 Then
                    .b계좌입금 = True
                End If

                .은행명 = Me.m_전표.은행명
                .계좌번호 = Me.m_전표.계좌번호
                .어음번호 = Me.m_전표.어음번호

                .상단_주석 = g_작업환경.거래명세서_상단_주석
                .영업담당자_전자우편 = g_작업환경.고객담당자_전자우편
                .하단_주석1 = g_작업환경.거래명세서_하단_주석1
                .하단_주석2 = g_작업환경.거래명세서_하단_주석2

                .내부전달사항 = Me.m_전표.내부전달사항

            End With

            ' Any earlier statement form is disposed first, and errors from disposing are ignored.
            Try
                If _statementDialog IsNot Nothing Then
                    _statementDialog.Dispose()
                End If
            Catch excp As Exception
            End Try

            _statementDialog = New TradeStatementPrintForm
            With _statementDialog
                .set프린터명(str프린터명)

                .set거래명세서(cls명세서)
                .initMe()
                ' After a successful initMe, if get출력여부 is True, the formula in column 0 of the
                ' active row is set to "True" or "False". A 명세서출력여부 of " y " becomes "True" after
                ' Trim and ToUpper.
                If .m_b오류발생 = False Then
                    If Me.m_전표.get출력여부 Then
                        With Me.spread전표리스트.ActiveSheet
                            Dim str출력여부 As String = "False"
                            If Trim(Me.m_전표.명세서출력여부).ToUpper = "Y" Then
                                str출력여부 = "True"
                            End If
                            .SetFormula(.ActiveRowIndex, 0, str출력여부)
                        End With
                    End If
                End If
            End With

        Catch excp As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", excp, 0)
        End Try

    End Sub

End Class
