' Responds to the price-grade form's controls. Picking a category in the tree lists its products,
' and moving to a product row shows that product's price grades. Edits and checkbox changes in the
' grade grid are written back to the record selected by the row's ID in column 15, and the grid is
' then redisplayed. Every handler with code first checks the shared m_bDoEvents flag. Two buttons
' add a category's grades to the chosen product or remove all grades from the selected products,
' and column 0 of the product grid is set to match.
Partial Public Class ProductPriceGradeForm
    Inherits System.Windows.Forms.Form

#Region " EVEND -> 상품분류코드선택 "
    ' 트리에서 고른 상품분류의 상품을 보여주고, 상품을 고르기 전이므로 가격등급은 비운다.
    Private Sub utree1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles utree1.AfterSelect
        ' m_bDoEvents is the shared gate: while it is False, control changes made in code do not
        ' run this logic.
        If m_bDoEvents = False Then Exit Sub
        ' The node's Name is kept as the current category code, so later handlers (the
        ' product-display refresh and the grade auto-add) use the same category.
        m_분류별가격등급.상품분류코드 = e.Node.Name
        display상품(m_분류별가격등급.상품분류코드)
        display가격등급("")
    End Sub

    ' 상품목록에서 고른 상품(7열 상품코드)의 가격등급을 보여준다.
    Private Sub spread상품_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread상품.LeaveCell
        If m_bDoEvents = False Then Exit Sub
        ' e.NewRow is the row being entered, not the one left. Column 7 holds the product code,
        ' trimmed before lookup.
        display가격등급(Trim(spread상품.ActiveSheet.Cells(e.NewRow, 7).Text))
    End Sub

    ''' <summary>
    ''' Rebuilds the product list for the current category when the display option changes, and
    ''' clears the all-products option.
    ''' </summary>
    Private Sub schk품목표시_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles schk품목표시.CheckedChanged
        If m_bDoEvents = False Then
            Exit Sub
        End If

        Try
            ' The gate is closed so that unchecking schk전품목 here does not run its own event logic
            ' through the gate.
            m_bDoEvents = False
            schk전품목.Checked = False

            display상품(m_분류별가격등급.상품분류코드)

        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex.ToString, 0)
        End Try

        ' The Catch does not leave the method, so the gate is reopened even after an error.
        m_bDoEvents = True
    End Sub
#End Region


#Region " EVENT -> 가격등급 "
    Private Sub spread가격등급_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread가격등급.Click

    End Sub

    ''' <summary>
    ''' Writes one edited cell back. The row's ID (column 15) picks the record, column 4 saves the
    ''' ratio and column 5 saves the amount. Edits in other columns save nothing, but the row is
    ''' still re-read into the record and shown in the dialog fields.
    ''' </summary>
    Private Sub spread가격등급_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread가격등급.EditModeOff
        Dim row As Integer
        If m_bDoEvents = False Then
            Exit Sub
        End If

        Try
            With spread가격등급.ActiveSheet
                row = .ActiveRowIndex
                ' Cell text goes through cls공통.checknull before the numeric conversion.
                m_상품별가격등급.ID = CLng(cls공통.checknull(.Cells(row, 15).Text, "L"))
                Select Case .ActiveColumnIndex

                    Case 4
                        m_상품별가격등급.비율 = CDbl(cls공통.checknull(.Cells(row, 4).Text, "D"))
                        m_상품별가격등급.update비율(True)

                    Case 5
                        m_상품별가격등급.금액 = CDbl(cls공통.checknull(.Cells(row, 5).Text, "D"))
                        m_상품별가격등급.update금액(True)

                End Select
                getValueSpread가격등급(row)
                setValueDialogItems(m_상품별가격등급)
            End With
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex.ToString, 0)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Applies the checkbox state to every row in the grade grid, one record per row via its
    ''' column-15 ID, and then redisplays the product held in m_상품별가격등급. With an empty grid the loop
    ''' is skipped and only the redisplay runs.
    ''' </summary>
    Private Sub ichk품목표시_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ichk품목표시.CheckedChanged
        Dim row As Integer

        If m_bDoEvents = False Then
            Exit Sub
        End If

        Try
            With spread가격등급.ActiveSheet
                For row = 0 To .RowCount - 1
                    m_상품별가격등급.ID = CLng(cls공통.checknull(.Cells(row, 15).Text, "L"))
                    m_상품별가격등급.품목표시여부 = cls공통.getStr10(ichk품목표시.Checked)
                    m_상품별가격등급.update품목표시여부(True)
                Next
                display가격등급(m_상품별가격등급.상품코드)
            End With
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex.ToString, 0)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Same per-row pattern as the item-display option, for the stock-display flag.
    ''' </summary>
    Private Sub ichk재고표시_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ichk재고표시.CheckedChanged
        Dim row As Integer

        If m_bDoEvents = False Then
            Exit Sub
        End If

        Try
            With spread가격등급.ActiveSheet
                For row = 0 To .RowCount - 1
                    m_상품별가격등급.ID = CLng(cls공통.checknull(.Cells(row, 15).Text, "L"))
                    m_상품별가격등급.재고표시여부 = cls공통.getStr10(ichk재고표시.Checked)
                    m_상품별가격등급.update재고표시여부(True)
                Next
                display가격등급(m_상품별가격등급.상품코드)
            End With
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex.ToString, 0)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Same per-row pattern, for the purchase-price display flag.
    ''' </summary>
    Private Sub ichk매입가격표시_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ichk매입가격표시.CheckedChanged
        Dim row As Integer
        If m_bDoEvents = False Then
            Exit Sub
        End If

        Try
            With spread가격등급.ActiveSheet
                For row = 0 To .RowCount - 1
                    m_상품별가격등급.ID = CLng(cls공통.checknull(.Cells(row, 15).Text, "L"))
                    m_상품별가격등급.매입가격표시여부 = cls공통.getStr10(ichk매입가격표시.Checked)
                    m_상품별가격등급.update매입가격표시여부(True)
                Next
                display가격등급(m_상품별가격등급.상품코드)
            End With
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex.ToString, 0)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Same per-row pattern, for the price display flag.
    ''' </summary>
    Private Sub ichk가격표시_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ichk가격표시.CheckedChanged
        Dim row As Integer
        If m_bDoEvents = False Then
            Exit Sub
        End If

        Try
            With spread가격등급.ActiveSheet
                For row = 0 To .RowCount - 1
                    m_상품별가격등급.ID = CLng(cls공통.checknull(.Cells(row, 15).Text, "L"))
                    m_상품별가격등급.가격표시여부 = cls공통.getStr10(ichk가격표시.Checked)
                    m_상품별가격등급.update가격표시여부(True)
                Next
                display가격등급(m_상품별가격등급.상품코드)
            End With
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex.ToString, 0)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Same per-row pattern, for the price-change display flag.
    ''' </summary>
    Private Sub ichk가격변동표시_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ichk가격변동표시.CheckedChanged
        Dim row As Integer
        If m_bDoEvents = False Then
            Exit Sub
        End If

        Try
            With spread가격등급.ActiveSheet
                For row = 0 To .RowCount - 1
                    m_상품별가격등급.ID = CLng(cls공통.checknull(.Cells(row, 15).Text, "L"))
                    m_상품별가격등급.가격변동표시여부 = cls공통.getStr10(ichk가격변동표시.Checked)
                    m_상품별가격등급.update가격변동표시여부(True)
                Next
                display가격등급(m_상품별가격등급.상품코드)
            End With
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex.ToString, 0)
            Exit Sub
        End Try
    End Sub
#End Region

#Region " EVENT -> [상품 / 가격등급] - 해당상품에대한 가격등급을 전체삭제 "
    ''' <summary>
    ''' Removes every grade of one product. The product row's column 0 is set to "False" and the
    ''' grade grid refreshed only when deleteAll레코드 reports success, so a failed delete leaves the
    ''' marker unchanged.
    ''' </summary>
    Private Sub do가격등급삭제(ByVal row As Integer, ByVal str분류코드 As String, ByVal str상품코드 As String)
        Try
            '해당상품의 가격등급 삭제
            If m_상품별가격등급.deleteAll레코드(str상품코드) Then
                With spread상품.ActiveSheet
                    .SetFormula(row, 0, "False")
                End With
                display가격등급(str상품코드)
            End If
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex.ToString, 0)
            Exit Sub
        End Try
    End Sub

    ' 고른 상품에 그 상품분류의 가격등급을 모두 추가한다(이미 있으면 그대로).
    Private Sub btn등급자동추가_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn등급자동추가.Click
        If m_bDoEvents = False Then Exit Sub
        Try
            With m_상품별가격등급
                ' An empty 조건_상품코드 means no product has been chosen yet.
                If .조건_상품코드 = "" Then
                    MsgBox("상품을 선택하지 않았습니다." & vbCrLf & _
                           "먼저 상품을 선택한 후에 [등급자동추가]를 클릭하세요!", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                ' The conditions short-circuit left to right. Grades are appended only when the
                ' product has none, and existence is checked again afterwards, so the active row
                ' is marked "True" only if the append actually produced records. If a product
                ' already has grades, nothing is appended and the grid is just redisplayed.
                If Not .exist레코드(.조건_상품코드) AndAlso .append가격등급(m_분류별가격등급.상품분류코드, .조건_상품코드) _
                   AndAlso .exist레코드(.조건_상품코드) Then
                    spread상품.ActiveSheet.SetFormula(spread상품.ActiveSheet.ActiveRowIndex, 0, "True")
                End If
                display가격등급(.조건_상품코드)
            End With
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex.ToString, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes grades for every product in every selected range of the product grid.
    ''' </summary>
    Private Sub btn등급자동삭제_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn등급자동삭제.Click
        Dim i As Integer
        Dim grouprow As Integer
        Dim str분류코드 As String = ""
        Dim str상품코드 As String = ""

        If m_bDoEvents = False Then
            Exit Sub
        End If

        Try
            ' The category comes from the tree's first selected node and is passed along with each
            ' product.
            str분류코드 = utree1.SelectedNodes(0).Key

            With spread상품.ActiveSheet
                i = 0 : grouprow = 0
                For i = 0 To UBound(.GetSelections)
                    ' A range covers Row through Row+RowCount-1. For example, a selection starting
                    ' at row 3 with RowCount 2 processes rows 3 and 4.
                    For grouprow = .GetSelection(i).Row To (.GetSelection(i).Row + .GetSelection(i).RowCount - 1)
                        str상품코드 = Trim(.Cells(grouprow, 7).Text)
                        do가격등급삭제(grouprow, str분류코드, str상품코드)
                    Next grouprow
                    ' The grade grid and dialog fields are cleared after each range, since the
                    ' grades they showed may be gone.
                    spread가격등급.ActiveSheet.RowCount = 0
                    initDialogItems()
                Next i
                ' With no selections, UBound returns -1 and the loop is skipped, so the code stays
                ' "" and this message is shown. The check only sees the last code read.
                If str상품코드 = "" Then
                    MsgBox("상품을 선택하지 않았습니다." & vbCrLf & _
                           "먼저 상품을 선택한 후에 [등급자동삭제]를 클릭하세요!", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            End With
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex.ToString, 0)
            Exit Sub
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Kinds of printout. The only value defined is 가격등급 = 1.
    ''' </summary>
    Public Enum enum인쇄종류 As Integer
        가격등급 = 1
    End Enum

End Class
