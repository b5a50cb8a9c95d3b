' Declares column names and index enums for the product and sales-price grids, and handles editing
' of the barcode grid. When editing of a barcode cell ends, an emptied barcode on a saved row is
' deleted after confirmation. A filled barcode is first looked up through the shared m_cls바코드
' object; if it belongs to any product, the entry is rejected, otherwise it is written under the
' current product and workplace. The use-flag button updates only that flag, and process바코드검색
' reloads the grid from the same object. Every handler does nothing while m_bDoEvents is False.
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Imports System.Data.SqlClient
Imports TALBENEX.Common
Imports TALBENEX.cls검색창공통
Partial Public Class ProductMasterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column name strings; for 분류 and 품번 the value differs from the constant's name.
    ''' </summary>
    Public Class cls열명칭
        Public Const 분류 As String = "분류표시"
        Public Const 품번 As String = "품번표시"
        Public Const 규격 As String = "규격"
        Public Const 단위 As String = "단위"
        Public Const 상세설명 As String = "상세설명"
    End Class

    ''' <summary>
    ''' Members number from 0 in declaration order, so ID is 20 and COUNT is 21, the number of
    ''' members before it.
    ''' </summary>
    Public Enum COL_LIST
        상품분류명 = 0
        상품코드
        상품제조사
        상품모델명
        상품명
        상품규격
        상품단위
        상품설명
        매입가격세액포함여부
        매입가격
        매출가격세액포함여부
        상품도매출가격
        상품소매출가격
        매출가격3
        매출가격4
        매출가격5
        기초매입가격
        상품기초재고
        상품현재고
        상품분류코드
        ID
        COUNT
    End Enum

    ''' <summary>
    ''' 매출단가 is 0, 세액포함 is 1 and COUNT is 2.
    ''' </summary>
    Public Enum COL_LIST_매출단가
        매출단가
        세액포함
        COUNT
    End Enum

#Region " Spread - 바코드 이벤트 "
    Private Sub spread바코드_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread바코드.EditModeOff
        If m_bDoEvents = False Then Exit Sub

        Try
            With Me.spread바코드.ActiveSheet
                ' With no rows there is no active row to read.
                If .RowCount <= 0 Then Exit Sub

                ' An emptied barcode cell is treated as a request to delete that barcode.
                If Trim(.Cells(.ActiveRowIndex, cls상품바코드.COL_LIST.바코드).Text) = "" Then
                    ' A row without 자료순서 was never saved, so there is nothing to delete.
                    If Trim(.Cells(.ActiveRowIndex, cls상품바코드.COL_LIST.자료순서).Text) = "" Then Exit Sub
                    If MsgBox("선택한 바코드를 삭제하시겠습니까?" & vbCrLf & vbCrLf & "삭제한 후에는 복구할 수 없습니다.", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation) <> MsgBoxResult.Yes Then Exit Sub

                    Me.m_cls바코드.사업장코드 = Common.g_작업환경.사업장코드
                    Me.m_cls바코드.품번 = Me.m_cls상품.상품코드
                    Me.m_cls바코드.자료순서 = CType(cls공통.checknull(.Cells(.ActiveRowIndex, cls상품바코드.COL_LIST.자료순서).Text, "N"), Integer)

                    ' The row is blanked only if the delete succeeds.
                    If Me.m_cls바코드.delete레코드(True) = True Then
                        resetSpreadRow바코드(.ActiveRowIndex)
                    End If

                    Me.spread바코드.Focus()

                    Exit Sub
                End If

                ' 품번 is cleared before the read, so only a non-empty 품번 after it counts as an
                ' existing registration and no earlier value is mistaken for a match.
                Me.m_cls바코드.품번 = ""
                Me.m_cls바코드.read레코드(Trim(.Cells(.ActiveRowIndex, cls상품바코드.COL_LIST.바코드).Text))
                If Me.m_cls바코드.품번 <> "" Then
                    ' Reads the owning product only to show its maker, model and name in the
                    ' message.
                    Dim cls As cls상품마스터 = New cls상품마스터(ProductMasterForm.ScreenId)

                    cls.상품코드 = Me.m_cls바코드.품번
                    cls.read레코드(False)

                    MsgBox("이미 등록된 바코드입니다." & vbCrLf & vbCrLf & _
                            "제조사:" & cls.상품제조사 & vbCrLf & _
                            "모델명:" & cls.상품모델명 & vbCrLf & _
                            "상품명:" & cls.상품명, MsgBoxStyle.Information)

                    ' The rejected barcode is removed from the cell, and nothing is written.
                    .Cells(.ActiveRowIndex, cls상품바코드.COL_LIST.바코드).Text = ""

                    Me.spread바코드.Focus()
                    Exit Sub
                End If

                ' Keeps a blank row below the active one; with RowCount 3 and active row 2, 3 >=
                ' 3, so a row is added at index 3.
                If .ActiveRowIndex + 1 >= .RowCount Then .AddRows(.ActiveRowIndex + 1, 1)

                Me.m_cls바코드.사업장코드 = Common.g_작업환경.사업장코드
                Me.m_cls바코드.품번 = Me.m_cls상품.상품코드
                Me.m_cls바코드.자료순서 = CType(cls공통.checknull(.Cells(.ActiveRowIndex, cls상품바코드.COL_LIST.자료순서).Text, "N"), Integer)
                Me.m_cls바코드.ID = CType(cls공통.checknull(.Cells(.ActiveRowIndex, cls상품바코드.COL_LIST.ID).Text, "L"), Long)
                Me.m_cls바코드.바코드 = Trim(.Cells(.ActiveRowIndex, cls상품바코드.COL_LIST.바코드).Text)
                Me.m_cls바코드.사용여부 = Trim(.Cells(.ActiveRowIndex, cls상품바코드.COL_LIST.사용여부).Text)
                ' Entering a barcode marks it as in use, while edits in other columns keep the
                ' checkbox's current text.
                If .ActiveColumnIndex = cls상품바코드.COL_LIST.바코드 Then
                    Me.m_cls바코드.사용여부 = "True"
                    .SetFormula(.ActiveRowIndex, cls상품바코드.COL_LIST.사용여부, "True")
                End If
                ' Checkbox text "True" becomes "1"; any other text, including empty, becomes "0".
                If Me.m_cls바코드.사용여부 = "True" Then
                    Me.m_cls바코드.사용여부 = "1"
                Else
                    Me.m_cls바코드.사용여부 = "0"
                End If
                Me.m_cls바코드.비고 = Trim(.Cells(.ActiveRowIndex, cls상품바코드.COL_LIST.비고).Text)

                ' On failure the row keeps its values and the active row does not move.
                If Me.m_cls바코드.write레코드(True) = False Then Exit Sub

                ' Sequence and ID are filled in only for new rows, so later edits to this row send
                ' the same keys.
                If Trim(.Cells(.ActiveRowIndex, cls상품바코드.COL_LIST.자료순서).Text) = "" Then .Cells(.ActiveRowIndex, cls상품바코드.COL_LIST.자료순서).Text = CType(Me.m_cls바코드.자료순서, String)
                If Trim(.Cells(.ActiveRowIndex, cls상품바코드.COL_LIST.ID).Text) = "" Then .Cells(.ActiveRowIndex, cls상품바코드.COL_LIST.ID).Text = CType(Me.m_cls바코드.ID, String)

                ' Moves to the next row and reopens editing so barcodes can be entered one after
                ' another.
                .ActiveRowIndex += 1
                Me.spread바코드.EditMode = True
            End With
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub spread바코드_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spread바코드.ButtonClicked
        If m_bDoEvents = False Then Exit Sub

        Dim row As Integer = e.Row
        Dim col As Integer = e.Column

        Try
            With Me.spread바코드.ActiveSheet
                If .RowCount <= 0 Then Exit Sub

                Select Case e.Column
                    ' Only the use-flag column is handled; clicks on other buttons are ignored.
                    Case cls상품바코드.COL_LIST.사용여부
                        ' 상품바코드 사용여부
                        If Trim(.Cells(row, cls상품바코드.COL_LIST.바코드).Text) = "" Then Exit Sub

                        Me.m_cls바코드.사업장코드 = Common.g_작업환경.사업장코드
                        Me.m_cls바코드.품번 = Me.m_cls상품.상품코드
                        Me.m_cls바코드.자료순서 = CType(cls공통.checknull(.Cells(row, cls상품바코드.COL_LIST.자료순서).Text, "N"), Integer)
                        Me.m_cls바코드.사용여부 = Trim(.Cells(row, cls상품바코드.COL_LIST.사용여부).Text)
                        ' Writes the clicked state back into the cell before the text is converted
                        ' to "1" or "0".
                        .SetFormula(row, cls상품바코드.COL_LIST.사용여부, Me.m_cls바코드.사용여부)
                        If Me.m_cls바코드.사용여부 = "True" Then
                            Me.m_cls바코드.사용여부 = "1"
                        Else
                            Me.m_cls바코드.사용여부 = "0"
                        End If

                        ' Updates only the flag; barcode and remark stay as stored.
                        If Me.m_cls바코드.update사용여부(True) = False Then Exit Sub
                End Select
            End With
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub spread바코드_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread바코드.Click
    End Sub

    ' 선택한 상품의 바코드를 spread바코드에 표시한다.
    Private Sub process바코드검색()
        ' The filter values must be set before loadSpread, which fills the grid for this workplace
        ' and product.
        With m_cls바코드
            .조건_사업장코드 = g_작업환경.사업장코드
            .조건_품번 = m_cls상품.상품코드
            .loadSpread(spread바코드)
        End With
    End Sub

    ' 삭제된 바코드의 행을 빈 행으로 되돌린다.
    Private Sub resetSpreadRow바코드(ByVal row As Integer)
        With Me.spread바코드.ActiveSheet
            ' Walks every barcode column from 0 to COUNT - 1, clearing the formula and then the
            ' value so that no formula result remains.
            For col As Integer = 0 To cls상품바코드.COL_LIST.COUNT - 1
                .Cells(row, col).Formula = ""
                .SetValue(row, col, "")
            Next
        End With
    End Sub
#End Region

End Class
