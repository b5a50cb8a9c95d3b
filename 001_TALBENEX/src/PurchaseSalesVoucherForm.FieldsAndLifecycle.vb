' Holds the state and lifecycle code of a purchase and sales voucher form. The constructor and
' Dispose follow the usual designer pattern. Public fields take the job type, caller ID, voucher
' number and voucher type, and private fields track editing, saving and closing. saveConfig writes
' the window size and column display options under the current screen ID. check수정된자료 compares the
' edited voucher with its earlier snapshot to detect unsaved changes.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports FarPoint.Win.Spread
Imports TALBENEX.DatabaseManager
Imports Infragistics.Win.UltraWinChart

Partial Public Class PurchaseSalesVoucherForm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' In VB, field initializers such as the UnitPriceForm creation run right after MyBase.New and
    ''' before InitializeComponent, so they cannot use designer controls.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        '이 호출은 Windows Form 디자이너에 필요합니다.
        InitializeComponent()

    End Sub

    '폼 개체는 구성 요소 목록을 정리하는 데 Dispose를 재정의합니다.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When the finalizer calls with disposing False, components is left alone and only the
        ' base class cleans up.
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.

    Dim strFieldArray() As String = New String() _
{"ID", "상품분류명", "상품제조사", "상품모델명", _
 "상품코드", "상품명", "상품규격", "상품단위", "현재고", "이전단가", "수량", "단가", "손익금액", _
 "공급가", "부가세", "합계금액", "비고", _
 "", "", "", "", ""}
    ''' <summary>
    ''' check수정된자료 compares this with cls작업종류.추가 to decide whether date and type changes count.
    ''' </summary>
    Public m_str작업종류 As String = ""
    Public m_strCallerID As String = ""

    Public m_전표번호 As Int32 = 0
    Public m_str전표종류 As String = ""
    Dim m_str전표종류2 As String = ""
    Dim m_str거래처코드 As String = ""
    Dim m_str거래처명 As String = ""

    Dim m_b스프레드초기화 As Boolean = True
    Dim m_b자동저장 As Boolean = False

    Dim m_b전표번호고정 As Boolean = True
    ''' <summary>
    ''' Starts as the string "1" rather than a number, unlike the Double 운반비 below it.
    ''' </summary>
    Dim m_str운반비부담 As String = "1"
    Dim m_d운반비 As Double = 0.0

    Dim m_str상품코드 As String = ""
    Dim m_n창고번호 As Integer = 0


    Dim m_bFinished As Boolean = True
    Dim m_bModified As Boolean = False

    Dim m_bCanceld As Boolean = True

    Dim m_사용권한 As New cls사용권한("")
    Dim m_b오류발생 As Boolean = False

    Dim m_bDoEvents As Boolean = False

    Dim m_bIsFirstTime As Boolean = True

    Dim m_str고객담당자 As String = ""

    Dim m_dlg단가 As New UnitPriceForm(ScreenId)

    Dim m_b품목수정됨 As Boolean = False
    Dim m_b전표저장됨 As Boolean = False

    Dim m_bClosing As Boolean = False

    Dim m_strOldCellValue As String = ""
    Dim m_bFirstIntoDialog단가 As Boolean = True

    ''' <summary>
    ''' Each setting is keyed by name and scoped by cls공통.getScrId(ScreenId), so each screen ID
    ''' keeps its own size and options. Under Option Strict Off, Boolean and Integer values are
    ''' converted to the parameter type implicitly.
    ''' </summary>
    Private Sub saveConfig()
        cls환경설정.setConfigString폴더별("툴팁표시여부", chk툴팁표시.Checked, cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString폴더별("Width", Width, cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString폴더별("Height", Height, cls공통.getScrId(ScreenId))

        cls환경설정.setConfigString폴더별("분류명표시", chk분류명.Checked, cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString폴더별("제조사표시", chk제조사.Checked, cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString폴더별("모델명표시", chk모델명.Checked, cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString폴더별("품번표시", chk품번.Checked, cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString폴더별("규격표시", chk규격.Checked, cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString폴더별("단위표시", chk단위.Checked, cls공통.getScrId(ScreenId))

        cls환경설정.setConfigString폴더별("품목손익", chk손익금액.Checked, cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString폴더별("상계후잔액", chk상계후잔액.Checked, cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString폴더별("바코드사용", chk바코드사용.Checked, cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString폴더별("단가열에서다음행으로이동", chk단가열에서다음행으로이동.Checked, cls공통.getScrId(ScreenId))
    End Sub

    Private Function check수정된자료() As Boolean
        Dim bModified As Boolean = False

        ' Called before any comparison, so the check sees whatever this call leaves in m_전표.
        getDialogItems()


        ' In add mode, the snapshot takes the current date and type, so changing only those two
        ' fields never marks a new voucher as modified.
        If m_str작업종류 = DatabaseManager.cls작업종류.추가 Then
            With m_이전전표
                .거래일자 = m_전표.거래일자
                .전표종류 = m_전표.전표종류
            End With
        End If

        ' Any single difference is enough. For example, if only 비고 differs, the result is True.
        If m_이전전표.거래일자 <> m_전표.거래일자 Or _
            m_이전전표.전표종류 <> m_전표.전표종류 Or _
            m_이전전표.거래처코드 <> m_전표.거래처코드 Or _
            m_이전전표.공급가액 <> m_전표.공급가액 Or _
            m_이전전표.부가세 <> m_전표.부가세 Or _
            m_이전전표.합계금액 <> m_전표.합계금액 Or _
            m_이전전표.운반비 <> m_전표.운반비 Or _
            m_이전전표.외상금액 <> m_전표.외상금액 Or _
            m_이전전표.현금금액 <> m_전표.현금금액 Or _
            m_이전전표.은행금액 <> m_전표.은행금액 Or _
            m_이전전표.계좌번호 <> m_전표.계좌번호 Or _
            m_이전전표.카드금액 <> m_전표.카드금액 Or _
            m_이전전표.카드구분 <> m_전표.카드구분 Or _
            m_이전전표.카드번호 <> m_전표.카드번호 Or _
            m_이전전표.어음금액 <> m_전표.어음금액 Or _
            m_이전전표.어음번호 <> m_전표.어음번호 Or _
            m_이전전표.적요 <> m_전표.적요 Or _
            m_이전전표.비고 <> m_전표.비고 Or _
            m_이전전표.내부전달사항 <> m_전표.내부전달사항 Then

            bModified = True
        End If

        ' An empty 적요 makes the result False only when no client is set, since such a voucher
        ' cannot be saved.
        If m_전표.적요 = "" AndAlso m_전표.거래처코드 = "" Then
            ' This overrides every difference found above.
            bModified = False
        End If

        Return bModified

    End Function

End Class
