' Handles the approval and cancellation checkboxes of the order grid on a settlement form, and
' holds the form's shared record objects and standard form setup. When the user toggles column 17
' (approval) or 18 (cancellation), process승인취소 reloads the stored order through m_주문서. For orders
' already approved it also reads the matching sales slip through m_Sale, then either reverts the
' checkbox or accepts it. Column 35 is kept as a change marker: it is "Y" when the on-screen state
' differs from the stored flags and empty otherwise, and the cell colours follow the same split.
Imports System.Data.SqlClient
Imports System.Math
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinGrid.ExcelExport
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Shared
Imports Infragistics.Excel

Partial Public Class OrderSettlementForm
    Inherits System.Windows.Forms.Form

    Dim m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False
    Public m_사용권한 As New cls사용권한("")
    Public m_bDoEvents As Boolean = False
    ''' <summary>
    ''' These record objects are built with ScreenId. The approval handler reloads order data
    ''' through m_주문서 and sales-slip data through m_Sale, so their current key state decides which
    ''' records are checked.
    ''' </summary>
    Public m_주문서 As New cls허브메카주문서(ScreenId)
    Public m_주문상품 As New cls허브메카주문상품(ScreenId)
    Public m_상품 As New cls허브메카상품정보(ScreenId)
    Public m_거래처 As New cls허브메카거래처정보(ScreenId)
    Public m_은행계좌 As New cls허브메카은행계좌(ScreenId)
    Public m_신용카드 As New cls허브메카신용카드(ScreenId)
    Public m_Sale As New clsSale("")
    Public m_Buy As New clsBuy("")
    Public m_전표 As New cls전표("")
    Public m_b기존자료갱신 As Boolean = False
    Public m_b인증여부 As Boolean = False
    Public m_bFirstRun As Boolean = True

    ''' <summary>
    ''' Takes the grid row and column of a toggled cell and reads the cell text as the new checkbox
    ''' state, so "false" means the user cleared the box and "true" means the user set it. Columns
    ''' other than 17 and 18 do nothing. Errors are caught and reported through disErrMsg with
    ''' ScreenId rather than rethrown.
    ''' </summary>
    Private Sub process승인취소(ByVal row As Integer, ByVal col As Integer)
        '**************************************************************************************************
        'Description:승인,취소 처리
        '**************************************************************************************************
        Dim bResult As Boolean = False
        Dim str전문 As String
        Try
            With Me.spread주문서.ActiveSheet
                Select Case col
                    Case 17
                        str전문 = Trim(.Cells(row, col).Text).ToLower()
                        '승인 
                        If str전문 = "false" Then
                            ' Clearing approval: the stored order is reloaded, and if that fails
                            ' the handler leaves without touching the cell.
                            bResult = m_주문서.read레코드()
                            If bResult = False Then
                                Exit Sub
                            Else
                                '** 2009.04.10 추가
                                If m_주문서.승인여부 = "Y" Then
                                    With m_주문서
                                        ' For an order already approved, the sales slip is keyed
                                        ' by approval date and approval number so that the slip's
                                        ' own approve and cancel flags can be checked.
                                        m_Sale.sale_date = cls공통.getStrDate2(.승인일자, False)                '매출일자
                                        m_Sale.sale_no = .승인번호
                                    End With

                                    bResult = m_Sale.read레코드()

                                    ' If no slip is found, the box is set back to true and nothing
                                    ' else changes. If the slip is already approved or cancelled
                                    ' in batch processing, the box is also restored and the user
                                    ' is told why.
                                    If bResult = False Then
                                        '해당자료가 없으면 취소(승인)된 것으로 간주하고 승인취소 가능
                                        .Cells(row, col).Formula = "true"
                                        Me.spread주문서.Refresh()
                                        Exit Sub
                                    ElseIf m_Sale.approve_def = "1" Or m_Sale.cancel_def = "1" Then
                                        '해당자료가 있으면 매출전표에서 승인취소되면 주문승인과 같이 취소
                                        .SetFormula(row, col, "True")
                                        Me.spread주문서.Refresh()
                                        MsgBox("매출전표 일괄처리에서 이미 승인 또는 취소 처리된 자료이기 때문에" & vbNewLine & "승인을 무효화할 수 없습니다.", MsgBoxStyle.Information)
                                        Exit Sub
                                    End If

                                    ' Clearing a stored approval is a real change, so column 35
                                    ' gets Y. If the stored order was never approved, clearing the
                                    ' box matches the stored state and the marker is emptied.
                                    .Cells(row, 17).BackColor = Color.LightBlue
                                    .Cells(row, 35).Text = "Y"                                          '변경여부
                                Else
                                    .Cells(row, 17).BackColor = Color.White
                                    .Cells(row, 35).Text = ""                                          '변경여부
                                End If
                            '** 2009.04.10. 추가 끝
                            End If

                            .Cells(row, col).Formula = "False"

                            ' A stored cancellation is shown again in column 18 once approval is
                            ' cleared.
                            If m_주문서.취소여부 = "Y" Then
                                .Cells(row, 18).Formula = "True"        '취소 
                            End If
                        Else
                            '승인 무효...취소가 발생되여 있는 경우는 무효가 될 수 없다. 
                            If Trim(.Cells(row, 25).Text) <> cls허브메카주문서.cls정산상태.정산완료 Or Trim(.Cells(row, 16).Text) = "" Then                                'OK 콤보건 정산상태
                                MsgBox("정산이 완료되지 않는 자료입니다.", MsgBoxStyle.Exclamation)
                                .SetFormula(row, col, "False")
                                Me.spread주문서.Refresh()
                                Exit Sub
                            End If

                            '상품매핑 체크
                            If check상품매핑(row, col) = False Then
                                Exit Sub
                            End If
                            '상품합계 체크
                            If check상품합계(row, col) = False Then
                                Exit Sub
                            End If
                            '은행및카드 매핑 체크(계죄번호,카드번호)
                            If check은행및카드매핑(row, col) = False Then
                                Exit Sub
                            End If

                            '승인여부, 승인번호 
                            bResult = m_주문서.read레코드()
                            If bResult = False Then
                                Exit Sub
                            End If

                            '--  2009.07.06 추가
                            If m_주문서.승인여부 = "Y" Then         '2010.12.09 추가 
                                '해당 주문건의 승인 후 추가/수정기능이 추가됨에 따라 이미 승인된 자료의 경우 승인취소후 추가/수정되는
                                '경우도 있기 때문에 승인무표시 변경여부를 Y로 세팅, 재승인 할때마다 기존 주문 상품 삭제후 재생성
                                .Cells(row, 17).BackColor = Color.White                                     '승인색상
                                .Cells(row, 35).Text = ""                                                   '변경여부
                            Else
                                .Cells(row, 17).BackColor = Color.Linen                                     '승인색상
                                .Cells(row, 35).Text = "Y"                                                  '변경여부
                            End If
                            '--  2009.07.06 끝
                            .Cells(row, col).Formula = "True"
                            ' Approval and cancellation are kept exclusive on screen, so setting
                            ' approval clears column 18.
                            .Cells(row, 18).Formula = "False"        '취소 
                        End If
                    Case 18
                        str전문 = Trim(.Cells(row, col).Text).ToLower()
                        '취소
                        If str전문 = "false" Then       'false이면 취소처리한다. 
                            '취소 처리
                            bResult = m_주문서.read레코드()
                            If bResult = False Then
                                .Cells(row, col).Formula = "true"
                                Me.spread주문서.Refresh()
                                Exit Sub
                            Else
                                .Cells(row, col).Formula = "False"

                                If m_주문서.취소여부 = "Y" Then
                                    .Cells(row, col).BackColor = Color.Linen
                                    .Cells(row, 35).Text = "Y"                   '변경여부
                                Else
                                    .Cells(row, col).BackColor = Color.White
                                    .Cells(row, 35).Text = ""                   '변경여부
                                End If

                                ' When the stored order is approved, column 17 is ticked again and
                                ' column 35 is emptied, overriding the marker set just above.
                                If m_주문서.승인여부 = "Y" Then
                                    .Cells(row, 17).Formula = "True"            '승인
                                    .Cells(row, 35).Text = ""            '변경여부
                                End If
                            End If
                        Else          'true이면 취소처리하지 않는다. 
                            ' Setting cancellation: a failed reload restores the box to False.
                            bResult = m_주문서.read레코드()
                            If bResult = False Then
                                .Cells(row, col).Formula = "False"
                                Me.spread주문서.Refresh()
                                Exit Sub
                            End If

                            '** 2009.04.10 추가
                            If m_주문서.승인여부 = "Y" Then
                                With m_주문서
                                    ' Here the sale date is built as an eight-digit year, month,
                                    ' day string with zero padding, from the approval date.
                                    m_Sale.sale_date = Format(.승인일자.Year, "0000") & Format(.승인일자.Month, "00") & Format(.승인일자.Day, "00")     '매출일자
                                    m_Sale.sale_no = .승인번호
                                End With

                                bResult = m_Sale.read레코드()

                                ' A missing slip, or one already approved or cancelled in batch
                                ' processing, blocks the cancellation and resets the box to False.
                                ' In the second case a message is also shown.
                                If bResult = False Then
                                    '해당자료가 없으면 취소(승인)된 것으로 간주하고 승인취소 가능
                                    .Cells(row, col).Formula = "False"
                                    Me.spread주문서.Refresh()
                                    Exit Sub
                                ElseIf m_Sale.approve_def = "1" Or m_Sale.cancel_def = "1" Then
                                    '해당자료가 있으면 매출전표에서 승인취소되면 주문승인과 같이 취소
                                    .Cells(row, col).Formula = "False"
                                    Me.spread주문서.Refresh()
                                    MsgBox("매출전표 일괄처리에서 이미 승인 또는 취소 처리한 자료이기 때문에" & vbNewLine & "취소 처리할 수 없습니다.", MsgBoxStyle.Information)
                                    Exit Sub
                                End If

                                ' Cancelling an approved order unticks approval on screen.
                                .Cells(row, 17).Formula = "False"
                            End If
                            '** 2009.04.10 추가 끝

                            If m_주문서.취소여부 = "Y" Then
                                .Cells(row, col).BackColor = Color.White
                                .Cells(row, 35).Text = ""
                            Else
                                .Cells(row, col).BackColor = Color.Red
                                .Cells(row, 35).Text = "Y"
                            End If

                            .Cells(row, col).Formula = "True"
                        End If
                End Select
            End With
            bResult = True
        Catch ex As Exception
            bResult = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' InitializeComponent builds the designer controls, including spread주문서, which the handler
    ''' above reads and writes.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'Windows Form 디자イ너 지원에 필요합니다.
        'InitializeComponent() 호출은 Windows Form 디자이너에 필요합니다.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' When disposing from code, releases the designer's components container first, then lets the
    ''' base form release its own resources.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region " Windows Form 디자이너에 필요한 코드입니다. "

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.
#End Region
End Class
