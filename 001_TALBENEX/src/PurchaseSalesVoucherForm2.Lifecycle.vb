Partial Public Class PurchaseSalesVoucherForm2
    Inherits System.Windows.Forms.Form

#Region " Windows Form 디자이너에서 생성한 코드 "

    Public Sub New()
        MyBase.New()

        '이 호출은 Windows Form 디자이너에 필요합니다.
        InitializeComponent()

        '폼의 변수는 이 호출 뒤에 추가해야 합니다.
    End Sub

    '폼이 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit dispose, but the base form is always
        ' disposed.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.

#End Region

    ''' <summary>
    ''' Copies the current voucher's header and history fields into the shared properties dialog and
    ''' shows it.
    ''' </summary>
    Private Sub process속성조회()

        Try
            ' If the dialog cannot be made ready, nothing is copied or shown.
            If Dialog.EnsureDialog2101() = False Then
                Exit Sub
            End If

            With m_전표
                Dialog.Dialog2101.m_거래일자 = .거래일자
                Dialog.Dialog2101.m_전표번호 = .전표번호
                Dialog.Dialog2101.m_전표종류 = .전표종류
                Dialog.Dialog2101.m_거래처명 = .거래처명
                Dialog.Dialog2101.m_거래처코드 = .거래처코드
                Dialog.Dialog2101.m_등록일자 = .등록일자
                Dialog.Dialog2101.m_등록자 = .등록자
                ' The dialog's 수정일자 and 수정자 take the voucher's last-modified values.
                Dialog.Dialog2101.m_수정일자 = .최종수정일자
                Dialog.Dialog2101.m_수정자 = .최종수정자
                Dialog.Dialog2101.m_이전거래일자 = .이전거래일자
                Dialog.Dialog2101.m_이전전표번호 = .이전전표번호
                Dialog.Dialog2101.m_이전전표종류 = .이전전표종류
                Dialog.Dialog2101.m_관련일자 = .관련일자
                Dialog.Dialog2101.m_관련전표번호 = .관련전표번호
                Dialog.Dialog2101.m_관련전표종류 = .관련전표종류
                Dialog.Dialog2101.m_폐기여부 = .폐기여부
                Dialog.Dialog2101.m_폐기일자 = .폐기일자
                Dialog.Dialog2101.m_폐기자 = .폐기자
                Dialog.Dialog2101.m_비고 = .비고
                Dialog.Dialog2101.m_적요 = .적요
                ' Show is called only when the dialog is hidden, so calling this again while it is
                ' open just refreshes the values in place.
                If Dialog.Dialog2101.Visible = False Then
                    Dialog.Dialog2101.Show()
                End If
                ' This must come after every field above is assigned, or the dialog would show the
                ' previous voucher's values.
                Dialog.Dialog2101.속성표시()

            End With

        Catch ex As Exception
            ' Any failure is reported under this screen's id instead of being passed to the
            ' caller.
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    ''' <summary>
    ''' The first seventeen entries are field names and the last five are empty strings, 22 entries
    ''' in all. A caller that fills the item sheet before showing this form (견적서 매출등록) loads with it.
    ''' </summary>
    Friend Shared strFieldArray() As String = {"ID", "상품분류명", "상품제조사", "상품모델명", "상품코드", "상품명", "상품규격", _
                     "상품단위", "현재고", _
                    "이전단가", "수량", "단가", "손익금액", "공급가", "부가세", "합계금액", "비고", "", "", "", "", ""}

    Public m_str작업종류 As String = "" '신규, 조회, 수정
    Public m_strCallerID As String = ""


    Public m_전표번호 As Int32 = 0 '신규이면 0, 조회,수정이면 원전표번호 setting
    Public m_str전표종류 As String = ""  '매출현금, 매출외상, 매입현금, 매입외상,외상입금,외상지불 
    Public m_str전표종류2 As String = "" '전표 종류
    Public m_str거래처코드 As String = ""
    Public m_str거래처명 As String = ""

    Public m_b스프레드초기화 As Boolean = True
    Dim m_b기설정금액사용 As Boolean = False '매입매출장에서 입력된 금액사용----2120에서 기본값으로 설정
    Dim m_bUseTrans As Boolean = True

    Public m_b자동저장 As Boolean = False
    Dim m_b전표번호고정 As Boolean = True


    Public m_str운반비부담 As String = "1" '0: 매출 ,1: 매입
    Public m_d운반비 As Double = 0
    Public m_b외상처리 As Boolean = False
    Dim m_str상품코드 As String = ""
    Dim m_n창고번호 As Int32 = 0

    Dim m_bFinished As Boolean = True
    Dim m_bModified As Boolean = False
    Public m_bCanceled As Boolean = True

    Dim m_사용권한 As cls사용권한 = New cls사용권한("")
    Public m_b오류발생 As Boolean = False
    Dim m_bDoEvents As Boolean = False
    Dim m_bIsFirstTime As Boolean = True
    ''' <summary>
    ''' ScreenId is read here while fields are initialized, which runs before InitializeComponent in
    ''' the constructor.
    ''' </summary>
    Dim m_전표 As New cls전표(ScreenId)

    Dim m_str고객담당자 As String = ""
    Dim m_dlg단가 As New UnitPriceForm(ScreenId)

    Dim m_b품목수정됨 As Boolean = False
    Dim m_b전표저장됨 As Boolean = False '원전표 수정하고 전표발행시 바로 닫게함.

    Dim m_bClosing As Boolean = False  '폼 종료하는 중

    Dim m_strOldCellValue As String = ""
    Dim m_bFirstIntoDialog단가 As Boolean = True

End Class
