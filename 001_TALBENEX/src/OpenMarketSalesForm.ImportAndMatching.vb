' Imports open-market sales files into the order grid, opens the matching dialogs, and handles the
' approve and cancel checkboxes on the order sheet. The import routine gathers options from
' ImportDialog and keeps them in form fields so the next import starts from the last choices. It
' then sends the file to the importer chosen by the selected market and reloads the grid through
' process검색. Approving a row (column 24) runs three checks in a fixed order: product matching,
' product totals, then bank or card matching. Column 50 gets "Y" when the checkbox no longer
' matches the approve or cancel flag read back from m_cls매출주문서.read레코드. Approval and cancellation
' are refused once the linked sales slip (m_clsSale) is already approved or cancelled in batch
' processing.
Partial Public Class OpenMarketSalesForm
    Inherits System.Windows.Forms.Form

    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    Private Sub process매출자료가져오기()

        ' Starts True, so a market number that no Case handles still leads to process검색 below.
        Dim blnOK As Boolean = True

        ' The progress form is created before the Try block so the cleanup after End Try can hide
        ' and dispose it on every path, including a caught exception.
        Dim frm1 As ProgressForm = New ProgressForm
        Dim frm2 As ImportDialog = New ImportDialog

        Try
            Me.Cursor = Cursors.WaitCursor

            ' The Select Case below branches on this value, so it must be copied from the combo
            ' box before the import runs.
            m_cls매출주문서.오픈마켓번호 = cb오픈마켓.Value

            frm2.m_strFilter = "엑셀파일 (*.xls)|*.xls|엑셀통합문서 (*.xlw)|*.xlw"
            ' Passing the last used file back in lets the dialog open on the previous choice,
            ' because the file chosen later is copied back into m_strExcelFile.
            frm2.m_strExcelFile = m_strExcelFile
            frm2.m_str오픈마켓번호 = cb오픈마켓.Value
            frm2.m_b기존자료갱신 = True

            frm2.ShowDialog()

            ' Only a confirmed selection in the dialog starts an import; cancelling leaves the
            ' grid and the stored options unchanged.
            If frm2.m_bSelected = True Then
                frm1.setMsg("오픈마켓 매출자료를 가져오는 중입니다." & vbCrLf & _
                            "가져오기가 완료될 때까지 기다려주십시오.", False, False)
                frm1.Show()
                ' DoEvents lets the progress form paint before the long import blocks the UI
                ' thread.
                Application.DoEvents()

                m_strExcelFile = frm2.m_strExcelFile

                ' Every dialog option is copied into form fields, so the same settings are passed
                ' on to the importer and kept for the next import.
                m_b기존자료갱신 = frm2.m_b기존자료갱신
                m_b부가세포함단가 = frm2.m_b부가세포함단가
                m_b운반비추가 = frm2.m_b운반비추가
                m_d운반비단가 = frm2.m_d운반비단가
                m_b사용적립금추가 = frm2.m_b사용적립금추가
                m_b사용이머니추가 = frm2.m_b사용이머니추가
                m_b사용쿠폰추가 = frm2.m_b사용쿠폰추가
                m_b기타할인금추가 = frm2.m_b기타할인금추가
                m_b매출일자사용 = frm2.m_b매출일자사용
                m_dt매출일자 = frm2.m_dt매출일자

                Select Case m_cls매출주문서.오픈마켓번호
                    Case cls오픈마켓종류.사용자, cls오픈마켓종류.사용자_매입
                        ' Only the two user-defined importers also get the StatusBar. All other
                        ' importers get the same arguments without it.
                        blnOK = m_cls매출주문서.importHTML_사용자(frm1, StatusBar, spreadPreload, m_strExcelFile, m_b매출일자사용, m_dt매출일자, m_b기존자료갱신, m_b부가세포함단가, m_b운반비추가, m_d운반비단가, m_b사용적립금추가, m_b사용이머니추가, m_b사용쿠폰추가, m_b기타할인금추가)
                    Case cls오픈마켓종류.오픈마켓사용자
                        blnOK = m_cls매출주문서.importHTML_오픈마켓사용자(frm1, StatusBar, spreadPreload, m_strExcelFile, m_b매출일자사용, m_dt매출일자, m_b기존자료갱신, m_b부가세포함단가, m_b운반비추가, m_d운반비단가, m_b사용적립금추가, m_b사용이머니추가, m_b사용쿠폰추가, m_b기타할인금추가)

                    Case cls오픈마켓종류.G마켓
                        ' All ESM variants of G마켓 and 옥션 share one importer. The enum value only
                        ' decides which importer is called, not how the file is read.
                        blnOK = m_cls매출주문서.importHTML_ESM옥션지마켓(frm1, spreadPreload, m_strExcelFile, m_b매출일자사용, m_dt매출일자, m_b기존자료갱신, m_b부가세포함단가, m_b운반비추가, m_d운반비단가, m_b사용적립금추가, m_b사용이머니추가, m_b사용쿠폰추가, m_b기타할인금추가)
                    Case cls오픈마켓종류.G마켓2
                        blnOK = m_cls매출주문서.importHTML_ESM옥션지마켓(frm1, spreadPreload, m_strExcelFile, m_b매출일자사용, m_dt매출일자, m_b기존자료갱신, m_b부가세포함단가, m_b운반비추가, m_d운반비단가, m_b사용적립금추가, m_b사용이머니추가, m_b사용쿠폰추가, m_b기타할인금추가)
                    Case cls오픈마켓종류.G마켓3
                        blnOK = m_cls매출주문서.importHTML_ESM옥션지마켓(frm1, spreadPreload, m_strExcelFile, m_b매출일자사용, m_dt매출일자, m_b기존자료갱신, m_b부가세포함단가, m_b운반비추가, m_d운반비단가, m_b사용적립금추가, m_b사용이머니추가, m_b사용쿠폰추가, m_b기타할인금추가)
                    Case cls오픈마켓종류.옥션
                        blnOK = m_cls매출주문서.importHTML_ESM옥션지마켓(frm1, spreadPreload, m_strExcelFile, m_b매출일자사용, m_dt매출일자, m_b기존자료갱신, m_b부가세포함단가, m_b운반비추가, m_d운반비단가, m_b사용적립금추가, m_b사용이머니추가, m_b사용쿠폰추가, m_b기타할인금추가)
                    Case cls오픈마켓종류.옥션2
                        blnOK = m_cls매출주문서.importHTML_ESM옥션지마켓(frm1, spreadPreload, m_strExcelFile, m_b매출일자사용, m_dt매출일자, m_b기존자료갱신, m_b부가세포함단가, m_b운반비추가, m_d운반비단가, m_b사용적립금추가, m_b사용이머니추가, m_b사용쿠폰추가, m_b기타할인금추가)
                    Case cls오픈마켓종류.옥션3
                        blnOK = m_cls매출주문서.importHTML_ESM옥션지마켓(frm1, spreadPreload, m_strExcelFile, m_b매출일자사용, m_dt매출일자, m_b기존자료갱신, m_b부가세포함단가, m_b운반비추가, m_d운반비단가, m_b사용적립금추가, m_b사용이머니추가, m_b사용쿠폰추가, m_b기타할인금추가)

                    Case cls오픈마켓종류.십일번가
                        ' The three 11번가 variants all go to the same importer.
                        blnOK = m_cls매출주문서.importHTML_11번가(frm1, spreadPreload, m_strExcelFile, m_b매출일자사용, m_dt매출일자, m_b기존자료갱신, m_b부가세포함단가, m_b운반비추가, m_d운반비단가, m_b사용적립금추가, m_b사용이머니추가, m_b사용쿠폰추가, m_b기타할인금추가)
                    Case cls오픈마켓종류.십일번가2
                        blnOK = m_cls매출주문서.importHTML_11번가(frm1, spreadPreload, m_strExcelFile, m_b매출일자사용, m_dt매출일자, m_b기존자료갱신, m_b부가세포함단가, m_b운반비추가, m_d운반비단가, m_b사용적립금추가, m_b사용이머니추가, m_b사용쿠폰추가, m_b기타할인금추가)
                    Case cls오픈마켓종류.십일번가3
                        blnOK = m_cls매출주문서.importHTML_11번가(frm1, spreadPreload, m_strExcelFile, m_b매출일자사용, m_dt매출일자, m_b기존자료갱신, m_b부가세포함단가, m_b운반비추가, m_d운반비단가, m_b사용적립금추가, m_b사용이머니추가, m_b사용쿠폰추가, m_b기타할인금추가)

                    Case cls오픈마켓종류.인터파크
                        ' The three 인터파크 variants also share one importer.
                        blnOK = m_cls매출주문서.importHTML_인터파크(frm1, spreadPreload, m_strExcelFile, m_b매출일자사용, m_dt매출일자, m_b기존자료갱신, m_b부가세포함단가, m_b운반비추가, m_d운반비단가, m_b사용적립금추가, m_b사용이머니추가, m_b사용쿠폰추가, m_b기타할인금추가)
                    Case cls오픈마켓종류.인터파크2
                        blnOK = m_cls매출주문서.importHTML_인터파크(frm1, spreadPreload, m_strExcelFile, m_b매출일자사용, m_dt매출일자, m_b기존자료갱신, m_b부가세포함단가, m_b운반비추가, m_d운반비단가, m_b사용적립금추가, m_b사용이머니추가, m_b사용쿠폰추가, m_b기타할인금추가)
                    Case cls오픈마켓종류.인터파크3
                        blnOK = m_cls매출주문서.importHTML_인터파크(frm1, spreadPreload, m_strExcelFile, m_b매출일자사용, m_dt매출일자, m_b기존자료갱신, m_b부가세포함단가, m_b운반비추가, m_d운반비단가, m_b사용적립금추가, m_b사용이머니추가, m_b사용쿠폰추가, m_b기타할인금추가)

                    Case cls오픈마켓종류.플레이오토
                        blnOK = m_cls매출주문서.importHTML_플레이오토(frm1, spreadPreload, m_strExcelFile, m_b매출일자사용, m_dt매출일자, m_b기존자료갱신, m_b부가세포함단가, m_b운반비추가, m_d운반비단가, m_b사용적립금추가, m_b사용이머니추가, m_b사용쿠폰추가, m_b기타할인금추가)

                    Case cls오픈마켓종류.이셀러스
                        blnOK = m_cls매출주문서.importHTML_이셀러스(frm1, spreadPreload, m_strExcelFile, m_b매출일자사용, m_dt매출일자, m_b기존자료갱신, m_b부가세포함단가, m_b운반비추가, m_d운반비단가, m_b사용적립금추가, m_b사용이머니추가, m_b사용쿠폰추가, m_b기타할인금추가)
                    Case cls오픈마켓종류.이셀러스2
                        ' Unlike the other numbered variants, 이셀러스2 has its own importer.
                        blnOK = m_cls매출주문서.importHTML_이셀러스2(frm1, spreadPreload, m_strExcelFile, m_b매출일자사용, m_dt매출일자, m_b기존자료갱신, m_b부가세포함단가, m_b운반비추가, m_d운반비단가, m_b사용적립금추가, m_b사용이머니추가, m_b사용쿠폰추가, m_b기타할인금추가)

                    Case cls오픈마켓종류.쿠팡
                        blnOK = m_cls매출주문서.importHTML_쿠팡(frm1, spreadPreload, m_strExcelFile, m_b매출일자사용, m_dt매출일자, m_b기존자료갱신, m_b부가세포함단가, m_b운반비추가, m_d운반비단가, m_b사용적립금추가, m_b사용이머니추가, m_b사용쿠폰추가, m_b기타할인금추가)

                    Case cls오픈마켓종류.스토어팜
                        blnOK = m_cls매출주문서.importHTML_스토어팜(frm1, spreadPreload, m_strExcelFile, m_b매출일자사용, m_dt매출일자, m_b기존자료갱신, m_b부가세포함단가, m_b운반비추가, m_d운반비단가, m_b사용적립금추가, m_b사용이머니추가, m_b사용쿠폰추가, m_b기타할인금추가)

                End Select

                If blnOK = True Then
                    ' The grid is reloaded only when the importer reports success, so the rows it
                    ' wrote become visible.
                    Call process검색()
                End If
            End If

        Catch ex As Exception
            ' Any exception is reported here, and execution continues to the progress-form cleanup
            ' below.
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)

        End Try

        frm1.Visible = False
        frm1.Dispose()

        Me.Cursor = Cursors.Default

    End Sub
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    Private Sub process엑셀파일로저장()



    End Sub
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    Private Sub process미리보기()



    End Sub
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    Private Sub process인쇄()



    End Sub
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    Private Sub process닫기()

        Me.Close()

    End Sub
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    Private Sub process오픈마켓상품정보()

        Try
            ' The form is shown modally and not disposed here; any matching done in it is saved by
            ' that form itself.
            Dim frm1 As New OpenMarketProductForm

            frm1.m_strCallerID = getScrId(SCR_ID)
            ' Passing the current market number opens the product-matching form on the market the
            ' sales rows came from.
            frm1.m_str오픈마켓번호 = m_cls매출주문서.오픈마켓번호
            frm1.ShowDialog()

        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)

        End Try

    End Sub
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    Private Sub process오픈마켓계좌정보()

        Try
            Dim frm1 As New AccountInfoForm

            ' getScrId(SCR_ID) tells the account form which screen called it.
            frm1.m_strCallerID = getScrId(SCR_ID)
            frm1.ShowDialog()

        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)

        End Try

    End Sub
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    Private Sub process오픈마켓카드정보()

        Try
            Dim frm1 As New CardInfoForm

            ' Same calling pattern as the account form, with no market number passed.
            frm1.m_strCallerID = getScrId(SCR_ID)
            frm1.ShowDialog()

        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)

        End Try

    End Sub
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    Private Function check상품매칭(ByVal row As Integer, ByVal col As Integer) As Boolean

        '• 만상의 어느 상품과 연결(매칭)하였는지 확인한다.

        check상품매칭 = True

        ' Column 0 of the product sheet holds a per-row matched flag, read as text and compared in
        ' lower case.
        Dim sheet As FarPoint.Win.Spread.SheetView = spread매출상품.ActiveSheet

        Dim i As Integer
        Dim strValue As String

        '----------------------------------------------------------------------------------------------
        '• 만상과 연결되지 않는 상품은...
        '----------------------------------------------------------------------------------------------
        For i = 0 To sheet.RowCount - 1
            ' checknull with "S" turns an empty cell into a string before Trim and ToLower. On an
            ' empty sheet the loop never runs, strValue stays Nothing, and that does not equal
            ' "false", so the check passes.
            strValue = Trim(checknull(sheet.GetValue(i, 0), "S")).ToLower
            ' Exit For keeps i on the first unmatched row, which the highlight below depends on.
            ' If no row matches, i ends at RowCount, but that index is never used because strValue
            ' is not "false".
            If strValue = "false" Then Exit For
        Next i

        If strValue = "false" Then

            check상품매칭 = False

            ' The approve checkbox the user just ticked on the order sheet is reset to False, so a
            ' failed check leaves the row unapproved.
            spread매출주문서.ActiveSheet.Cells(row, col).Formula = "False"
            spread매출주문서.Refresh()


            ' Only the first unmatched product row is coloured pink, even if later rows are
            ' unmatched too.
            sheet.Rows(i).BackColor = Color.LightPink

            MsgBox("승인하기 전에 먼저 <오픈마켓상품정보> 버튼을 클릭하고 만상의 상품을 찾아 연결(매칭) 하십시오.", MsgBoxStyle.Information)

            Exit Function
        End If

    End Function
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    Private Function check상품합계(ByVal row As Integer, ByVal col As Integer) As Boolean

        check상품합계 = True

        Dim dSum1 As Double = 0.0
        ' dSum2 starts from the order amount stored on m_cls매출주문서 and also collects the shipping,
        ' other-discount and reserve rows. dSum1 collects every product row.
        Dim dSum2 As Double = m_cls매출주문서.주문금액

        Dim sheet As FarPoint.Win.Spread.SheetView = spread매출상품.ActiveSheet

        Dim i As Integer

        For i = 0 To sheet.RowCount - 1
            ' Column 1 is the item name and column 6 the amount. For example, an order amount of
            ' 10000 with a 운반비 row of 2500 and one product row of 10000 gives dSum2 = 12500 and
            ' dSum1 = 12500.
            If Trim(sheet.Cells(i, 1).Text) = "운반비" Then
                dSum2 += checknull(sheet.Cells(i, 6).Text, "D")
            ElseIf Trim(sheet.Cells(i, 1).Text) = "기타할인금" Then
                dSum2 += checknull(sheet.Cells(i, 6).Text, "D")
            ElseIf Trim(sheet.Cells(i, 1).Text) = "적립금" Then
                dSum2 += checknull(sheet.Cells(i, 6).Text, "D")
            End If

            ' Each row, including the special rows above, is added to dSum1. checknull with "D"
            ' treats a blank amount as a number, so empty cells do not raise an error.
            dSum1 += checknull(sheet.Cells(i, 6).Text, "D")
        Next i

    End Function
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    Private Function check은행및카드매칭(ByVal row As Integer, ByVal col As Integer) As Boolean

        '• 만상의 어느 은행계좌 또는 신용카드와 연결(매칭)하였는지 확인한다.

        check은행및카드매칭 = True

        Dim sheet As FarPoint.Win.Spread.SheetView = spread매출주문서.ActiveSheet

        ' By default the bank or card pair comes from column 1 of the order row.
        Dim strTemp As String = Trim(sheet.Cells(row, 1).Text)
        Dim strValue As String = ""
        Dim str결제방법 As String
        '----------------------------------------------------------------------------------------------
        '• 만상과 연결되지 않은 자료이면...
        '----------------------------------------------------------------------------------------------
        '• 전용결제수단이 있으면...
        '----------------------------------------------------------------------------------------------
        If m_cls매출주문서.결제카드계좌 <> "" Then
            ' A dedicated payment card or account on the order overrides column 1. Its first two
            ' space-separated parts are joined with "=", so it can be split the same way as the
            ' column-1 text.
            strTemp = getSplitValue(m_cls매출주문서.결제카드계좌, " ", 0) & "=" & getSplitValue(m_cls매출주문서.결제카드계좌, " ", 1)
        End If

        str결제방법 = m_cls매출주문서.결제방법
        '----------------------------------------------------------------------------------------------
        '• 주문자료의 결제방법이 현금 또는 외상이 아니면...
        '----------------------------------------------------------------------------------------------
        If str결제방법 <> cls오픈마켓_결제방법.현금 AndAlso str결제방법 <> cls오픈마켓_결제방법.외상 Then
            With m_cls은행계좌
                .은행명 = getSplitValue(strTemp, 0)
                .계좌번호 = getSplitValue(strTemp, 1)

                ' A failed read returns False without a message and without resetting the
                ' checkbox; only the mapping check below does both.
                check은행및카드매칭 = .read레코드()
                If check은행및카드매칭 = False Then Exit Function

                ' A bank record with no mapped bank code or account number marks the order
                ' unmatched, and the same pair is then tried as a credit card.
                If .만상_은행코드 = "" Or .만상_개설번호 = "" Then strValue = "false"
            End With

            With m_cls신용카드
                If strValue = "false" Then
                    ' strValue is cleared before the card lookup, so a fully mapped card cancels
                    ' the earlier bank failure. The order fails only when neither mapping is
                    ' complete.
                    strValue = ""
                    .카드명 = getSplitValue(strTemp, 0)
                    .카드번호 = getSplitValue(strTemp, 1)

                    check은행및카드매칭 = .read레코드()
                    If check은행및카드매칭 = False Then Exit Function

                    If .만상_카드구분 = "" Or .만상_카드번호 = "" Then strValue = "false"
                End If
            End With
        End If
        '----------------------------------------------------------------------------------------------
        If strValue = "false" Then
            check은행및카드매칭 = False

            ' Reverting the checkbox keeps the row unapproved, matching what check상품매칭 does.
            sheet.Cells(row, col).Formula = "False"
            spread매출주문서.Refresh()


            MsgBox("승인하기 전에 먼저 <오픈마켓은행계좌> 또는 <오픈마켓신용카드> 버튼을 클릭하여" & vbCrLf & _
                   "만상의 은행계좌 또는 신용카드와 연결(매칭) 하십시오.", MsgBoxStyle.Exclamation)

            Exit Function
        End If

    End Function
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    Private Sub process승인취소(ByVal row As Integer, ByVal col As Integer)

        Dim blnOK As Boolean = False

        Try
            With spread매출주문서.ActiveSheet

                Dim strchk As String

                Select Case col
                    ' Column 24 is the approve checkbox. The cell text shows the state after the
                    ' user's click, so "false" means the user has just unticked it.
                    Case 24
                        strchk = Trim(.Cells(row, col).Text).ToLower

                        If strchk = "false" Then
                            '----------------------------------------------------------------------------------------------
                            blnOK = m_cls매출주문서.read레코드()
                            If blnOK = False Then Exit Sub
                            If m_cls매출주문서.승인여부 = "Y" Then
                                With m_cls매출주문서
                                    ' The slip key is the approval date as eight digits
                                    ' (four-digit year, two-digit month and day; month 3 becomes
                                    ' "03") plus the approval number.
                                    m_clsSale.sale_date = Format(.승인일자.Year, "0000") & Format(.승인일자.Month, "00") & Format(.승인일자.Day, "00")
                                    m_clsSale.sale_no = .승인번호

                                    blnOK = m_clsSale.read레코드()
                                End With
                                If blnOK = False Then
                                    ' If the linked slip cannot be read, the box is ticked again,
                                    ' so approval cannot be undone without that slip.
                                    .Cells(row, col).Formula = "true"
                                    spread매출주문서.Refresh()

                                    Exit Sub
                                End If

                                ' A slip already approved or cancelled in batch processing locks
                                ' the row in the approved state.
                                If m_clsSale.approve_def = "1" Or m_clsSale.cancel_def = "1" Then
                                    .SetFormula(row, col, "True")
                                    spread매출주문서.Refresh()

                                    MsgBox("매출전표 일괄처리에서 이미 승인 또는 취소 처리된 자료이기 때문에" & vbCrLf & _
                                           "승인을 무효화할 수 없습니다.", MsgBoxStyle.Information)
                                    Exit Sub
                                End If

                                ' Unticking a saved approval is a pending change, so the cell
                                ' turns blue and column 50 gets "Y". Unticking an approval that
                                ' was never saved clears both.
                                .Cells(row, 24).BackColor = Color.LightBlue
                                .Cells(row, 50).Text = "Y"
                            Else
                                .Cells(row, 24).BackColor = Color.White
                                .Cells(row, 50).Text = ""
                            End If
                            '----------------------------------------------------------------------------------------------
                            .Cells(row, col).Formula = "False"
                            ' When the saved order is cancelled, unticking approval shows the
                            ' cancel box as ticked again.
                            If m_cls매출주문서.취소여부 = "Y" Then
                                .Cells(row, 25).Formula = "True"
                            End If
                        Else
                            '----------------------------------------------------------------------------------------------
                            If getSplitValue(.Cells(row, 22).Text, 1) <> cls오픈마켓_결제상태.입금확인 Then
                                If MsgBox("결제되지 않은 주문입니다." & vbCrLf & vbCrLf & _
                                          "결제일자가 없으면 주문일자로 처리됩니다." & vbCrLf & vbCrLf & _
                                          "승인처리 하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) <> MsgBoxResult.Yes Then
                                    .SetFormula(row, col, "False")
                                    spread매출주문서.Refresh()

                                    Exit Sub
                                End If
                            End If

                            ' Each check resets the checkbox itself when it fails, so this routine
                            ' only has to stop. The order matters: products first, then totals,
                            ' then bank or card.
                            If check상품매칭(row, col) = False Then Exit Sub

                            If check상품합계(row, col) = False Then Exit Sub

                            If check은행및카드매칭(row, col) = False Then Exit Sub

                            blnOK = m_cls매출주문서.read레코드()
                            If blnOK = False Then Exit Sub
                            '----------------------------------------------------------------------------------------------
                            If m_cls매출주문서.승인여부 = "Y" Then
                                .Cells(row, 24).BackColor = Color.White
                                .Cells(row, 50).Text = ""
                            Else
                                .Cells(row, 24).BackColor = Color.Linen
                                .Cells(row, 50).Text = "Y"
                            End If
                            '----------------------------------------------------------------------------------------------
                            .Cells(row, col).Formula = "True"
                            ' Approval and cancellation are kept mutually exclusive on screen, so
                            ' ticking approve clears cancel.
                            .Cells(row, 25).Formula = "False"
                        End If

                    ' Column 25 is the cancel checkbox and follows the same flow. Here "false"
                    ' means the user has just unticked it.
                    Case 25
                        strchk = Trim(.Cells(row, col).Text).ToLower

                        If strchk = "false" Then
                            '----------------------------------------------------------------------------------------------
                            blnOK = m_cls매출주문서.read레코드()
                            If blnOK = False Then
                                ' If the record cannot be read, the box is ticked again, so it
                                ' keeps its earlier state.
                                .Cells(row, col).Formula = "true"
                                spread매출주문서.Refresh()

                                Exit Sub
                            End If
                            '----------------------------------------------------------------------------------------------
                            .Cells(row, col).Formula = "False"
                            If m_cls매출주문서.취소여부 = "Y" Then
                                ' Unticking a saved cancellation is marked as a change with a
                                ' linen colour and "Y" in column 50.
                                .Cells(row, col).BackColor = Color.Linen
                                .Cells(row, 50).Text = "Y"
                            Else
                                .Cells(row, col).BackColor = Color.White
                                .Cells(row, 50).Text = ""
                            End If

                            ' For an order saved as approved, the approve box is restored and the
                            ' change mark cleared, which overrides the colouring just applied.
                            If m_cls매출주문서.승인여부 = "Y" Then
                                .Cells(row, 24).Formula = "True"
                                .Cells(row, 50).Text = ""
                            End If
                        Else
                            blnOK = m_cls매출주문서.read레코드()
                            If blnOK = False Then
                                .Cells(row, col).Formula = "False"
                                spread매출주문서.Refresh()

                                Exit Sub
                            End If

                            ' Cancelling an approved order needs the same slip lookup as undoing
                            ' an approval, and it is blocked the same way once batch processing
                            ' has touched the slip.
                            If m_cls매출주문서.승인여부 = "Y" Then
                                With m_cls매출주문서
                                    m_clsSale.sale_date = Format(.승인일자.Year, "0000") & Format(.승인일자.Month, "00") & Format(.승인일자.Day, "00")
                                    m_clsSale.sale_no = .승인번호

                                    blnOK = m_clsSale.read레코드()
                                End With
                                If blnOK = False Then
                                    .Cells(row, col).Formula = "False"
                                    spread매출주문서.Refresh()

                                    Exit Sub
                                End If

                                If m_clsSale.approve_def = "1" Or m_clsSale.cancel_def = "1" Then
                                    .Cells(row, col).Formula = "False"
                                    spread매출주문서.Refresh()

                                    MsgBox("매출전표 일괄처리에서 이미 승인 또는 취소 처리한 자료이기 때문에" & vbCrLf & _
                                           "취소 처리할 수 없습니다.", MsgBoxStyle.Information)
                                    Exit Sub
                                End If

                                ' Cancelling clears the approve box, so the two stay mutually
                                ' exclusive.
                                .Cells(row, 24).Formula = "False"
                            End If


                            If m_cls매출주문서.취소여부 = "Y" Then
                                .Cells(row, col).BackColor = Color.White
                                .Cells(row, 50).Text = ""
                            Else
                                ' A new cancellation that differs from the saved flag is shown in
                                ' red with "Y" in column 50. An order already saved as cancelled
                                ' returns to white.
                                .Cells(row, col).BackColor = Color.Red
                                .Cells(row, 50).Text = "Y"
                            End If

                            .Cells(row, col).Formula = "True"
                        End If

                End Select

            End With

            ' blnOK is set here but never read after this point; errors are reported only through
            ' disErrMsg.
            blnOK = True

        Catch ex As Exception
            blnOK = False

            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)

        End Try

    End Sub
    '///////////////////////////////////////////////////////////////////////////////////////////////////////

End Class
